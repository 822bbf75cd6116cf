<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllFormats
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UiLabel1 = New Sunny.UI.UILabel()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.UiButton1 = New Sunny.UI.UIButton()
        Me.UiLabel2 = New Sunny.UI.UILabel()
        Me.UiLabel3 = New Sunny.UI.UILabel()
        Me.SuspendLayout()
        '
        'UiLabel1
        '
        Me.UiLabel1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiLabel1.Location = New System.Drawing.Point(48, 32)
        Me.UiLabel1.Name = "UiLabel1"
        Me.UiLabel1.Size = New System.Drawing.Size(94, 21)
        Me.UiLabel1.TabIndex = 0
        Me.UiLabel1.Text = "所有格式："
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.FillReadOnlyColor = System.Drawing.Color.White
        Me.UiTextBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.Location = New System.Drawing.Point(51, 58)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Multiline = True
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.ReadOnly = True
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(703, 187)
        Me.UiTextBox1.TabIndex = 1
        Me.UiTextBox1.Text = "JPG、JPEG、PNG、GIF、BMP、TIFF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CR2、NEF、ARW、ORF、RAF、RW2、CRW、DNG" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PSD、PBM、PGM、PPM、TGA、BMP2、BMP3、PSB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WEBP、HEIC、ICO、SVG、JFIF、TIM、WBMP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WPG、SGI、SFW" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TXT"
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox1.Watermark = ""
        '
        'UiButton1
        '
        Me.UiButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiButton1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiButton1.Location = New System.Drawing.Point(345, 299)
        Me.UiButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Size = New System.Drawing.Size(123, 35)
        Me.UiButton1.TabIndex = 2
        Me.UiButton1.Text = "好的"
        Me.UiButton1.TipsFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'UiLabel2
        '
        Me.UiLabel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiLabel2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel2.ForeColor = System.Drawing.Color.Red
        Me.UiLabel2.Location = New System.Drawing.Point(48, 263)
        Me.UiLabel2.Name = "UiLabel2"
        Me.UiLabel2.Size = New System.Drawing.Size(288, 19)
        Me.UiLabel2.TabIndex = 3
        Me.UiLabel2.Text = "点击下载PDF专业转换工具（完全免费）"
        '
        'UiLabel3
        '
        Me.UiLabel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiLabel3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel3.ForeColor = System.Drawing.Color.Red
        Me.UiLabel3.Location = New System.Drawing.Point(509, 259)
        Me.UiLabel3.Name = "UiLabel3"
        Me.UiLabel3.Size = New System.Drawing.Size(257, 23)
        Me.UiLabel3.TabIndex = 4
        Me.UiLabel3.Text = "如有不支持的格式，可反馈给我们"
        '
        'AllFormats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 343)
        Me.Controls.Add(Me.UiLabel3)
        Me.Controls.Add(Me.UiLabel2)
        Me.Controls.Add(Me.UiButton1)
        Me.Controls.Add(Me.UiTextBox1)
        Me.Controls.Add(Me.UiLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AllFormats"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "所有支持的格式"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiLabel1 As Sunny.UI.UILabel
    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
    Friend WithEvents UiButton1 As Sunny.UI.UIButton
    Friend WithEvents UiLabel2 As Sunny.UI.UILabel
    Friend WithEvents UiLabel3 As Sunny.UI.UILabel
End Class
