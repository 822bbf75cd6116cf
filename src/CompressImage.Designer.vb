<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompressImage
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New Sunny.UI.UICheckBox()
        Me.CheckBox1 = New Sunny.UI.UICheckBox()
        Me.TextBox3 = New Sunny.UI.UITextBox()
        Me.TextBox2 = New Sunny.UI.UITextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox1 = New Sunny.UI.UITextBox()
        Me.CustomProgressBar1 = New Sunny.UI.UIProcessBar()
        Me.RoundedButton1 = New ImageTools.CustomUIButton()
        Me.RoundedButton2 = New ImageTools.CustomUIButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New Sunny.UI.UIGroupBox()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(79, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "选择文件夹："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(102, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "KB"
        '
        'CheckBox2
        '
        Me.CheckBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.CheckBox2.Location = New System.Drawing.Point(215, 44)
        Me.CheckBox2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(125, 16)
        Me.CheckBox2.TabIndex = 26
        Me.CheckBox2.Text = "按原图百分比大小"
        '
        'CheckBox1
        '
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.CheckBox1.Location = New System.Drawing.Point(30, 44)
        Me.CheckBox1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox1.TabIndex = 25
        Me.CheckBox1.Text = "指定文件大小"
        '
        'TextBox3
        '
        Me.TextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(220, 66)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox3.MinimumSize = New System.Drawing.Size(1, 16)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Padding = New System.Windows.Forms.Padding(5)
        Me.TextBox3.ShowText = False
        Me.TextBox3.Size = New System.Drawing.Size(49, 21)
        Me.TextBox3.TabIndex = 24
        Me.TextBox3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TextBox3.Watermark = ""
        '
        'TextBox2
        '
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(34, 66)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox2.MinimumSize = New System.Drawing.Size(1, 16)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.TextBox2.ShowText = False
        Me.TextBox2.Size = New System.Drawing.Size(66, 21)
        Me.TextBox2.TabIndex = 23
        Me.TextBox2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TextBox2.Watermark = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(271, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 14)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "%"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 17)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "MB是KB的1024倍"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(43, 201)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(315, 17)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "输出目录在主界面设置，输出文件名为原文件名，jpg格式"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(218, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 17)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "精度最小1，最大5"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(218, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "压缩不会改变DPI和尺寸"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(218, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "处理速度也越慢"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(218, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 17)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "精度越小,输出大小越准确"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(37, 157)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(38, 23)
        Me.NumericUpDown1.TabIndex = 12
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "质量精度"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(161, 42)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(245, 12)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "(支持JPG、JPEG、PNG、GIF、BMP、TIFF图片)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(61, 403)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(443, 12)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "由于图片的尺寸、DPI分辨率等参数有所不同，并不能保证所有输出图片大小都精确"
        '
        'TextBox1
        '
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.FillReadOnlyColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Red
        Me.TextBox1.ForeDisableColor = System.Drawing.Color.Red
        Me.TextBox1.ForeReadOnlyColor = System.Drawing.Color.Red
        Me.TextBox1.Location = New System.Drawing.Point(83, 57)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.RectReadOnlyColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox1.ShowText = False
        Me.TextBox1.Size = New System.Drawing.Size(329, 21)
        Me.TextBox1.TabIndex = 44
        Me.TextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TextBox1.Watermark = ""
        '
        'CustomProgressBar1
        '
        Me.CustomProgressBar1.FillColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomProgressBar1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomProgressBar1.Location = New System.Drawing.Point(83, 310)
        Me.CustomProgressBar1.MinimumSize = New System.Drawing.Size(3, 3)
        Me.CustomProgressBar1.Name = "CustomProgressBar1"
        Me.CustomProgressBar1.Size = New System.Drawing.Size(396, 24)
        Me.CustomProgressBar1.TabIndex = 45
        Me.CustomProgressBar1.Visible = False
        '
        'RoundedButton1
        '
        Me.RoundedButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton1.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton1.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton1.Location = New System.Drawing.Point(416, 57)
        Me.RoundedButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton1.Size = New System.Drawing.Size(61, 21)
        Me.RoundedButton1.TabIndex = 46
        Me.RoundedButton1.Text = "选择..."
        Me.RoundedButton1.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RoundedButton2
        '
        Me.RoundedButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton2.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton2.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton2.FillHoverColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.RoundedButton2.FillPressColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton2.FillSelectedColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton2.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.RoundedButton2.Location = New System.Drawing.Point(212, 337)
        Me.RoundedButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.Radius = 15
        Me.RoundedButton2.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton2.Size = New System.Drawing.Size(134, 46)
        Me.RoundedButton2.Style = Sunny.UI.UIStyle.Custom
        Me.RoundedButton2.TabIndex = 47
        Me.RoundedButton2.Text = "开始压缩"
        Me.RoundedButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(253, 386)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "等待压缩"
        Me.Label2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.FillColor = System.Drawing.Color.Empty
        Me.GroupBox1.FillColor2 = System.Drawing.Color.Empty
        Me.GroupBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(83, 86)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0, 32, 0, 0)
        Me.GroupBox1.Radius = 10
        Me.GroupBox1.Size = New System.Drawing.Size(396, 222)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.Text = "设置压缩输出值"
        Me.GroupBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CompressImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(568, 419)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.CustomProgressBar1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CompressImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "图片压缩 - 很精准的大小压缩"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox1 As Sunny.UI.UITextBox
    Friend WithEvents TextBox2 As Sunny.UI.UITextBox
    Friend WithEvents TextBox3 As Sunny.UI.UITextBox
    Friend WithEvents CheckBox2 As Sunny.UI.UICheckBox
    Friend WithEvents CheckBox1 As Sunny.UI.UICheckBox
    Friend WithEvents CustomProgressBar1 As Sunny.UI.UIProcessBar
    Friend WithEvents RoundedButton1 As CustomUIButton
    Friend WithEvents RoundedButton2 As CustomUIButton
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox1 As Sunny.UI.UIGroupBox
End Class
