<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoFileName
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UiLabel1 = New Sunny.UI.UILabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CustomUIButton1 = New ImageTools.CustomUIButton()
        Me.CustomUIButton2 = New ImageTools.CustomUIButton()
        Me.UiTextBox6 = New Sunny.UI.UITextBox()
        Me.UiCheckBox5 = New Sunny.UI.UICheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiTextBox5 = New Sunny.UI.UITextBox()
        Me.UiTextBox4 = New Sunny.UI.UITextBox()
        Me.UiCheckBox4 = New Sunny.UI.UICheckBox()
        Me.UiCheckBox3 = New Sunny.UI.UICheckBox()
        Me.UiCheckBox2 = New Sunny.UI.UICheckBox()
        Me.UiCheckBox1 = New Sunny.UI.UICheckBox()
        Me.UiLabel2 = New Sunny.UI.UILabel()
        Me.UiTextBox3 = New Sunny.UI.UITextBox()
        Me.UiTextBox2 = New Sunny.UI.UITextBox()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.UiPanel1 = New Sunny.UI.UIPanel()
        Me.UiLabel3 = New Sunny.UI.UILabel()
        Me.UiLabel4 = New Sunny.UI.UILabel()
        Me.UiLabel5 = New Sunny.UI.UILabel()
        Me.UiPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiLabel1
        '
        Me.UiLabel1.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UiLabel1.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel1.ForeColor = System.Drawing.Color.White
        Me.UiLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UiLabel1.Name = "UiLabel1"
        Me.UiLabel1.Size = New System.Drawing.Size(614, 38)
        Me.UiLabel1.TabIndex = 0
        Me.UiLabel1.Text = "一键填充文件名"
        Me.UiLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(143, 325)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(311, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "填充完成，需关闭此窗口后点击""一键修改"""
        Me.Label3.Visible = False
        '
        'CustomUIButton1
        '
        Me.CustomUIButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton1.Location = New System.Drawing.Point(332, 349)
        Me.CustomUIButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton1.Name = "CustomUIButton1"
        Me.CustomUIButton1.Size = New System.Drawing.Size(138, 39)
        Me.CustomUIButton1.TabIndex = 2
        Me.CustomUIButton1.Text = "关闭"
        Me.CustomUIButton1.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'CustomUIButton2
        '
        Me.CustomUIButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton2.Location = New System.Drawing.Point(143, 349)
        Me.CustomUIButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton2.Name = "CustomUIButton2"
        Me.CustomUIButton2.Size = New System.Drawing.Size(138, 39)
        Me.CustomUIButton2.TabIndex = 3
        Me.CustomUIButton2.Text = "一键填充"
        Me.CustomUIButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'UiTextBox6
        '
        Me.UiTextBox6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox6.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox6.Location = New System.Drawing.Point(535, 60)
        Me.UiTextBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox6.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox6.Name = "UiTextBox6"
        Me.UiTextBox6.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox6.ShowText = False
        Me.UiTextBox6.Size = New System.Drawing.Size(43, 26)
        Me.UiTextBox6.TabIndex = 4
        Me.UiTextBox6.Text = "-"
        Me.UiTextBox6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.UiTextBox6.Watermark = ""
        '
        'UiCheckBox5
        '
        Me.UiCheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox5.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox5.Location = New System.Drawing.Point(289, 60)
        Me.UiCheckBox5.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox5.Name = "UiCheckBox5"
        Me.UiCheckBox5.Size = New System.Drawing.Size(239, 26)
        Me.UiCheckBox5.TabIndex = 10
        Me.UiCheckBox5.Text = "添加连接符：(每个变量之间)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(170, 295)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(266, 21)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "可自行编辑规则，点击查看编辑方法"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(29, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "当前文件名规则："
        '
        'UiTextBox5
        '
        Me.UiTextBox5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox5.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox5.Location = New System.Drawing.Point(212, 178)
        Me.UiTextBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox5.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox5.Name = "UiTextBox5"
        Me.UiTextBox5.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox5.ShowText = False
        Me.UiTextBox5.Size = New System.Drawing.Size(212, 26)
        Me.UiTextBox5.TabIndex = 3
        Me.UiTextBox5.Text = "yyyy-MM-dd hh.mm.ss"
        Me.UiTextBox5.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox5.Watermark = ""
        '
        'UiTextBox4
        '
        Me.UiTextBox4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox4.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox4.Location = New System.Drawing.Point(182, 139)
        Me.UiTextBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox4.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox4.Name = "UiTextBox4"
        Me.UiTextBox4.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox4.ShowText = False
        Me.UiTextBox4.Size = New System.Drawing.Size(100, 26)
        Me.UiTextBox4.TabIndex = 2
        Me.UiTextBox4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.UiTextBox4.Watermark = ""
        '
        'UiCheckBox4
        '
        Me.UiCheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox4.Location = New System.Drawing.Point(26, 178)
        Me.UiCheckBox4.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox4.Name = "UiCheckBox4"
        Me.UiCheckBox4.Size = New System.Drawing.Size(182, 26)
        Me.UiCheckBox4.TabIndex = 9
        Me.UiCheckBox4.Text = "在末尾添加日期时间："
        '
        'UiCheckBox3
        '
        Me.UiCheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox3.Location = New System.Drawing.Point(27, 139)
        Me.UiCheckBox3.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox3.Name = "UiCheckBox3"
        Me.UiCheckBox3.Size = New System.Drawing.Size(151, 26)
        Me.UiCheckBox3.TabIndex = 8
        Me.UiCheckBox3.Text = "在右边添加文字："
        '
        'UiCheckBox2
        '
        Me.UiCheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox2.Location = New System.Drawing.Point(27, 99)
        Me.UiCheckBox2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox2.Name = "UiCheckBox2"
        Me.UiCheckBox2.Size = New System.Drawing.Size(151, 26)
        Me.UiCheckBox2.TabIndex = 7
        Me.UiCheckBox2.Text = "在左边添加文字："
        '
        'UiCheckBox1
        '
        Me.UiCheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox1.Location = New System.Drawing.Point(26, 60)
        Me.UiCheckBox1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox1.Name = "UiCheckBox1"
        Me.UiCheckBox1.Size = New System.Drawing.Size(117, 26)
        Me.UiCheckBox1.TabIndex = 6
        Me.UiCheckBox1.Text = "添加数字从"
        '
        'UiLabel2
        '
        Me.UiLabel2.BackColor = System.Drawing.Color.Transparent
        Me.UiLabel2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiLabel2.Location = New System.Drawing.Point(200, 61)
        Me.UiLabel2.Name = "UiLabel2"
        Me.UiLabel2.Size = New System.Drawing.Size(42, 25)
        Me.UiLabel2.TabIndex = 4
        Me.UiLabel2.Text = "开始"
        '
        'UiTextBox3
        '
        Me.UiTextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox3.Location = New System.Drawing.Point(33, 237)
        Me.UiTextBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox3.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox3.Name = "UiTextBox3"
        Me.UiTextBox3.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox3.ShowText = False
        Me.UiTextBox3.Size = New System.Drawing.Size(545, 29)
        Me.UiTextBox3.TabIndex = 5
        Me.UiTextBox3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox3.Watermark = ""
        '
        'UiTextBox2
        '
        Me.UiTextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox2.Location = New System.Drawing.Point(182, 99)
        Me.UiTextBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox2.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox2.Name = "UiTextBox2"
        Me.UiTextBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox2.ShowText = False
        Me.UiTextBox2.Size = New System.Drawing.Size(100, 26)
        Me.UiTextBox2.TabIndex = 1
        Me.UiTextBox2.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.UiTextBox2.Watermark = ""
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.DoubleValue = 1R
        Me.UiTextBox1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.IntValue = 1
        Me.UiTextBox1.Location = New System.Drawing.Point(143, 60)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(56, 26)
        Me.UiTextBox1.TabIndex = 0
        Me.UiTextBox1.Text = "1"
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.UiTextBox1.Watermark = ""
        '
        'UiPanel1
        '
        Me.UiPanel1.Controls.Add(Me.UiLabel4)
        Me.UiPanel1.Controls.Add(Me.UiLabel3)
        Me.UiPanel1.Controls.Add(Me.Label3)
        Me.UiPanel1.Controls.Add(Me.UiCheckBox1)
        Me.UiPanel1.Controls.Add(Me.CustomUIButton1)
        Me.UiPanel1.Controls.Add(Me.UiTextBox1)
        Me.UiPanel1.Controls.Add(Me.CustomUIButton2)
        Me.UiPanel1.Controls.Add(Me.UiTextBox2)
        Me.UiPanel1.Controls.Add(Me.UiTextBox6)
        Me.UiPanel1.Controls.Add(Me.UiTextBox3)
        Me.UiPanel1.Controls.Add(Me.UiCheckBox5)
        Me.UiPanel1.Controls.Add(Me.UiLabel2)
        Me.UiPanel1.Controls.Add(Me.Label2)
        Me.UiPanel1.Controls.Add(Me.UiCheckBox2)
        Me.UiPanel1.Controls.Add(Me.Label1)
        Me.UiPanel1.Controls.Add(Me.UiCheckBox3)
        Me.UiPanel1.Controls.Add(Me.UiTextBox5)
        Me.UiPanel1.Controls.Add(Me.UiCheckBox4)
        Me.UiPanel1.Controls.Add(Me.UiTextBox4)
        Me.UiPanel1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiPanel1.Location = New System.Drawing.Point(0, 36)
        Me.UiPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiPanel1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiPanel1.Name = "UiPanel1"
        Me.UiPanel1.Radius = 0
        Me.UiPanel1.RectSize = 2
        Me.UiPanel1.Size = New System.Drawing.Size(614, 419)
        Me.UiPanel1.TabIndex = 2
        Me.UiPanel1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UiLabel3
        '
        Me.UiLabel3.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel3.ForeColor = System.Drawing.Color.Red
        Me.UiLabel3.Location = New System.Drawing.Point(21, 23)
        Me.UiLabel3.Name = "UiLabel3"
        Me.UiLabel3.Size = New System.Drawing.Size(169, 22)
        Me.UiLabel3.TabIndex = 16
        Me.UiLabel3.Text = "文件名填充规则："
        '
        'UiLabel4
        '
        Me.UiLabel4.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel4.ForeColor = System.Drawing.Color.OrangeRed
        Me.UiLabel4.Location = New System.Drawing.Point(29, 269)
        Me.UiLabel4.Name = "UiLabel4"
        Me.UiLabel4.Size = New System.Drawing.Size(549, 23)
        Me.UiLabel4.TabIndex = 17
        Me.UiLabel4.Text = "文件名和连接符不得包含有: \ / * ? < > |如有此类符号将被自动替换为_下划线"
        '
        'UiLabel5
        '
        Me.UiLabel5.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UiLabel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiLabel5.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel5.ForeColor = System.Drawing.Color.White
        Me.UiLabel5.Location = New System.Drawing.Point(578, 8)
        Me.UiLabel5.Name = "UiLabel5"
        Me.UiLabel5.Size = New System.Drawing.Size(20, 20)
        Me.UiLabel5.TabIndex = 3
        Me.UiLabel5.Text = "X"
        Me.UiLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AutoFileName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(614, 455)
        Me.Controls.Add(Me.UiLabel5)
        Me.Controls.Add(Me.UiLabel1)
        Me.Controls.Add(Me.UiPanel1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "AutoFileName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "一键填充文件名"
        Me.UiPanel1.ResumeLayout(False)
        Me.UiPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiLabel1 As Sunny.UI.UILabel
    Friend WithEvents UiTextBox3 As Sunny.UI.UITextBox
    Friend WithEvents UiTextBox2 As Sunny.UI.UITextBox
    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
    Friend WithEvents UiLabel2 As Sunny.UI.UILabel
    Friend WithEvents UiCheckBox4 As Sunny.UI.UICheckBox
    Friend WithEvents UiCheckBox3 As Sunny.UI.UICheckBox
    Friend WithEvents UiCheckBox2 As Sunny.UI.UICheckBox
    Friend WithEvents UiCheckBox1 As Sunny.UI.UICheckBox
    Friend WithEvents UiTextBox5 As Sunny.UI.UITextBox
    Friend WithEvents UiTextBox4 As Sunny.UI.UITextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents CustomUIButton1 As ImageTools.CustomUIButton
    Friend WithEvents CustomUIButton2 As ImageTools.CustomUIButton
    Friend WithEvents UiTextBox6 As Sunny.UI.UITextBox
    Friend WithEvents UiCheckBox5 As Sunny.UI.UICheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents UiPanel1 As Sunny.UI.UIPanel
    Friend WithEvents UiLabel3 As Sunny.UI.UILabel
    Friend WithEvents UiLabel4 As Sunny.UI.UILabel
    Friend WithEvents UiLabel5 As Sunny.UI.UILabel
End Class
