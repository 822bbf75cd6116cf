<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RotateImage
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New Sunny.UI.UIRadioButton()
        Me.RadioButton8 = New Sunny.UI.UIRadioButton()
        Me.RadioButton7 = New Sunny.UI.UIRadioButton()
        Me.RadioButton6 = New Sunny.UI.UIRadioButton()
        Me.RadioButton5 = New Sunny.UI.UIRadioButton()
        Me.RadioButton4 = New Sunny.UI.UIRadioButton()
        Me.RadioButton3 = New Sunny.UI.UIRadioButton()
        Me.RadioButton2 = New Sunny.UI.UIRadioButton()
        Me.RadioButton1 = New Sunny.UI.UIRadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New Sunny.UI.UITextBox()
        Me.CustomProgressBar1 = New Sunny.UI.UIProcessBar()
        Me.RoundedButton2 = New ImageTools.CustomUIButton()
        Me.RoundedButton1 = New ImageTools.CustomUIButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "选择包含图片的文件夹："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton9)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Location = New System.Drawing.Point(59, 117)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(569, 174)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "旋转设置"
        '
        'RadioButton9
        '
        Me.RadioButton9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton9.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton9.ForeColor = System.Drawing.Color.Black
        Me.RadioButton9.Location = New System.Drawing.Point(435, 54)
        Me.RadioButton9.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton9.TabIndex = 25
        Me.RadioButton9.Text = "自定义角度旋转"
        '
        'RadioButton8
        '
        Me.RadioButton8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton8.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton8.ForeColor = System.Drawing.Color.Black
        Me.RadioButton8.Location = New System.Drawing.Point(307, 89)
        Me.RadioButton8.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(75, 16)
        Me.RadioButton8.TabIndex = 24
        Me.RadioButton8.Text = "垂直翻转"
        '
        'RadioButton7
        '
        Me.RadioButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton7.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton7.ForeColor = System.Drawing.Color.Black
        Me.RadioButton7.Location = New System.Drawing.Point(307, 54)
        Me.RadioButton7.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(75, 16)
        Me.RadioButton7.TabIndex = 23
        Me.RadioButton7.Text = "水平翻转"
        '
        'RadioButton6
        '
        Me.RadioButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton6.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton6.ForeColor = System.Drawing.Color.Black
        Me.RadioButton6.Location = New System.Drawing.Point(169, 124)
        Me.RadioButton6.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton6.TabIndex = 22
        Me.RadioButton6.Text = "逆时针旋转270°"
        '
        'RadioButton5
        '
        Me.RadioButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton5.ForeColor = System.Drawing.Color.Black
        Me.RadioButton5.Location = New System.Drawing.Point(169, 89)
        Me.RadioButton5.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton5.TabIndex = 21
        Me.RadioButton5.Text = "逆时针旋转180°"
        '
        'RadioButton4
        '
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.Color.Black
        Me.RadioButton4.Location = New System.Drawing.Point(169, 54)
        Me.RadioButton4.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton4.TabIndex = 20
        Me.RadioButton4.Text = "逆时针旋转90°"
        '
        'RadioButton3
        '
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.Black
        Me.RadioButton3.Location = New System.Drawing.Point(32, 124)
        Me.RadioButton3.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton3.TabIndex = 19
        Me.RadioButton3.Text = "顺时针旋转270°"
        '
        'RadioButton2
        '
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.Black
        Me.RadioButton2.Location = New System.Drawing.Point(32, 89)
        Me.RadioButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton2.TabIndex = 18
        Me.RadioButton2.Text = "顺时针旋转180°"
        '
        'RadioButton1
        '
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(32, 54)
        Me.RadioButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton1.TabIndex = 17
        Me.RadioButton1.Text = "顺时针旋转90°"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(12, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(545, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "输出目录在主界面设置，输出文件名为原文件名和格式！如缩略图未旋转或翻转，请打开图片查看效果"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(490, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "°"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(437, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "自定义旋转："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(309, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "翻转："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(171, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "逆时针旋转："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(35, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "顺时针旋转："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(437, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "输入顺时针角度："
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(438, 88)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 23)
        Me.NumericUpDown1.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(318, 360)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "等待处理"
        '
        'TextBox1
        '
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.FillReadOnlyColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Red
        Me.TextBox1.ForeDisableColor = System.Drawing.Color.Red
        Me.TextBox1.ForeReadOnlyColor = System.Drawing.Color.Red
        Me.TextBox1.Location = New System.Drawing.Point(59, 60)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.RectReadOnlyColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox1.ShowText = False
        Me.TextBox1.Size = New System.Drawing.Size(494, 26)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TextBox1.Watermark = ""
        '
        'CustomProgressBar1
        '
        Me.CustomProgressBar1.FillColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomProgressBar1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomProgressBar1.Location = New System.Drawing.Point(59, 291)
        Me.CustomProgressBar1.MinimumSize = New System.Drawing.Size(3, 3)
        Me.CustomProgressBar1.Name = "CustomProgressBar1"
        Me.CustomProgressBar1.Radius = 0
        Me.CustomProgressBar1.Size = New System.Drawing.Size(569, 24)
        Me.CustomProgressBar1.TabIndex = 8
        Me.CustomProgressBar1.Visible = False
        '
        'RoundedButton2
        '
        Me.RoundedButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton2.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton2.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton2.FillDisableColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton2.FillHoverColor = System.Drawing.Color.Magenta
        Me.RoundedButton2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton2.ForeDisableColor = System.Drawing.Color.Silver
        Me.RoundedButton2.Location = New System.Drawing.Point(563, 60)
        Me.RoundedButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton2.Size = New System.Drawing.Size(65, 26)
        Me.RoundedButton2.TabIndex = 9
        Me.RoundedButton2.Text = "选择..."
        Me.RoundedButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RoundedButton1
        '
        Me.RoundedButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton1.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton1.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton1.FillDisableColor = System.Drawing.Color.OrangeRed
        Me.RoundedButton1.FillHoverColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.RoundedButton1.FillPressColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton1.FillSelectedColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton1.ForeDisableColor = System.Drawing.Color.Silver
        Me.RoundedButton1.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.RoundedButton1.Location = New System.Drawing.Point(288, 318)
        Me.RoundedButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.Radius = 10
        Me.RoundedButton1.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton1.Size = New System.Drawing.Size(112, 38)
        Me.RoundedButton1.Style = Sunny.UI.UIStyle.Custom
        Me.RoundedButton1.TabIndex = 10
        Me.RoundedButton1.Text = "开始旋转"
        Me.RoundedButton1.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RotateImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(699, 383)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Controls.Add(Me.CustomProgressBar1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RotateImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量图像旋转"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox1 As Sunny.UI.UITextBox
    Friend WithEvents RadioButton3 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton2 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton1 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton7 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton6 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton5 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton4 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton9 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton8 As Sunny.UI.UIRadioButton
    Friend WithEvents CustomProgressBar1 As Sunny.UI.UIProcessBar
    Friend WithEvents RoundedButton2 As CustomUIButton
    Friend WithEvents RoundedButton1 As CustomUIButton
End Class
