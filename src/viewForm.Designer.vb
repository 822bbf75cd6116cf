<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class viewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(viewForm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.loadingSpinner = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UiLabel1 = New Sunny.UI.UILabel()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.UiButton1 = New Sunny.UI.UIButton()
        Me.UiButton2 = New Sunny.UI.UIButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.loadingSpinner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1020, 586)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'loadingSpinner
        '
        Me.loadingSpinner.Image = CType(resources.GetObject("loadingSpinner.Image"), System.Drawing.Image)
        Me.loadingSpinner.Location = New System.Drawing.Point(44, 38)
        Me.loadingSpinner.Name = "loadingSpinner"
        Me.loadingSpinner.Size = New System.Drawing.Size(116, 84)
        Me.loadingSpinner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.loadingSpinner.TabIndex = 1
        Me.loadingSpinner.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "正在加载中..."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.loadingSpinner)
        Me.Panel1.Location = New System.Drawing.Point(419, 194)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 200)
        Me.Panel1.TabIndex = 3
        Me.Panel1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(1, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "加载失败，请检查图片文件是否损坏"
        Me.Label2.Visible = False
        '
        'UiLabel1
        '
        Me.UiLabel1.BackColor = System.Drawing.Color.Tomato
        Me.UiLabel1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel1.ForeColor = System.Drawing.Color.White
        Me.UiLabel1.Location = New System.Drawing.Point(0, 589)
        Me.UiLabel1.Name = "UiLabel1"
        Me.UiLabel1.Size = New System.Drawing.Size(1020, 22)
        Me.UiLabel1.TabIndex = 5
        Me.UiLabel1.Text = "预览图片时的渲染格式、清晰度、尺寸等并非实际输出效果，实际输出格式和清晰度以设置为准。"
        Me.UiLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.FillColor2 = System.Drawing.Color.Transparent
        Me.UiTextBox1.FillReadOnlyColor = System.Drawing.Color.FloralWhite
        Me.UiTextBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.Location = New System.Drawing.Point(754, 1)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Multiline = True
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.Radius = 0
        Me.UiTextBox1.ReadOnly = True
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(267, 208)
        Me.UiTextBox1.TabIndex = 6
        Me.UiTextBox1.Text = "图片信息加载中..."
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox1.Visible = False
        Me.UiTextBox1.Watermark = ""
        '
        'UiButton1
        '
        Me.UiButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiButton1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiButton1.Location = New System.Drawing.Point(920, 0)
        Me.UiButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Radius = 0
        Me.UiButton1.Size = New System.Drawing.Size(100, 30)
        Me.UiButton1.TabIndex = 3
        Me.UiButton1.Text = "隐藏参数信息"
        Me.UiButton1.TipsFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiButton1.Visible = False
        '
        'UiButton2
        '
        Me.UiButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiButton2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiButton2.Location = New System.Drawing.Point(920, 0)
        Me.UiButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiButton2.Name = "UiButton2"
        Me.UiButton2.Radius = 0
        Me.UiButton2.Size = New System.Drawing.Size(100, 30)
        Me.UiButton2.TabIndex = 7
        Me.UiButton2.Text = "显示参数信息"
        Me.UiButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'viewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1021, 611)
        Me.Controls.Add(Me.UiButton2)
        Me.Controls.Add(Me.UiButton1)
        Me.Controls.Add(Me.UiTextBox1)
        Me.Controls.Add(Me.UiLabel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "viewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "图片预览"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.loadingSpinner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents loadingSpinner As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents UiLabel1 As Sunny.UI.UILabel
    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
    Friend WithEvents UiButton1 As Sunny.UI.UIButton
    Friend WithEvents UiButton2 As Sunny.UI.UIButton
End Class
