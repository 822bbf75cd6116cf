Partial Class Form1
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New Sunny.UI.UITextBox()
        Me.Button1 = New ImageTools.CustomUIButton()
        Me.CheckBox10 = New Sunny.UI.UICheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RadioButton1 = New Sunny.UI.UIRadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New Sunny.UI.UITextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New Sunny.UI.UITextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New Sunny.UI.UIRadioButton()
        Me.TextBox4 = New Sunny.UI.UITextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButton7 = New Sunny.UI.UIRadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox4 = New Sunny.UI.UICheckBox()
        Me.TextBox6 = New Sunny.UI.UITextBox()
        Me.CheckBox5 = New Sunny.UI.UICheckBox()
        Me.ComboBox4 = New Sunny.UI.UIComboBox()
        Me.CheckBox11 = New Sunny.UI.UICheckBox()
        Me.TextBox7 = New Sunny.UI.UITextBox()
        Me.Button5 = New ImageTools.CustomUIButton()
        Me.Button4 = New ImageTools.CustomUIButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New Sunny.UI.UIComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New Sunny.UI.UICheckBox()
        Me.CheckBox6 = New Sunny.UI.UICheckBox()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New Sunny.UI.UIComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBox2 = New Sunny.UI.UICheckBox()
        Me.TextBox5 = New Sunny.UI.UITextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New Sunny.UI.UICheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New Sunny.UI.UIRadioButton()
        Me.RadioButton4 = New Sunny.UI.UIRadioButton()
        Me.RadioButton5 = New Sunny.UI.UIRadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New Sunny.UI.UICheckBox()
        Me.CheckBox9 = New Sunny.UI.UICheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.UiCheckBox2 = New Sunny.UI.UICheckBox()
        Me.UiCheckBox3 = New Sunny.UI.UICheckBox()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.SelectButton = New ImageTools.CustomUIButton()
        Me.CheckBox3 = New Sunny.UI.UICheckBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.UiCheckBox1 = New Sunny.UI.UICheckBox()
        Me.Button2 = New ImageTools.CustomUIButton()
        Me.Button3 = New ImageTools.CustomUIButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New ImageTools.CustomProgressBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RoundedButton1 = New ImageTools.CustomUIButton()
        Me.RoundedButton2 = New ImageTools.CustomUIButton()
        Me.RoundedButton3 = New ImageTools.CustomUIButton()
        Me.CustomUIButton1 = New ImageTools.CustomUIButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ProcessBar2 = New ImageTools.CustomProgressBar()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "图片文件夹："
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(105, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(480, 23)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Location = New System.Drawing.Point(595, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 32)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "选择文件夹"
        '
        'CheckBox10
        '
        Me.CheckBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox10.Location = New System.Drawing.Point(700, 16)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(105, 21)
        Me.CheckBox10.TabIndex = 3
        Me.CheckBox10.Text = "包含子文件夹"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(20, 50)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(780, 300)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.RadioButton1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.RadioButton2)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.RadioButton7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(772, 270)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "尺寸"
        '
        'RadioButton1
        '
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.Location = New System.Drawing.Point(20, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 21)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "指定宽高"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "宽："
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(155, 19)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(80, 23)
        Me.TextBox2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "高："
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(285, 19)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(80, 23)
        Me.TextBox3.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(370, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "像素"
        '
        'RadioButton2
        '
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.Location = New System.Drawing.Point(20, 60)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(115, 21)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.Text = "按百分比缩放"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(140, 59)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 23)
        Me.TextBox4.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(225, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "%"
        '
        'RadioButton7
        '
        Me.RadioButton7.Checked = True
        Me.RadioButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton7.Location = New System.Drawing.Point(20, 100)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(100, 21)
        Me.RadioButton7.TabIndex = 9
        Me.RadioButton7.Text = "保持原尺寸"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox4)
        Me.TabPage3.Controls.Add(Me.TextBox6)
        Me.TabPage3.Controls.Add(Me.CheckBox5)
        Me.TabPage3.Controls.Add(Me.ComboBox4)
        Me.TabPage3.Controls.Add(Me.CheckBox11)
        Me.TabPage3.Controls.Add(Me.TextBox7)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(772, 270)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "水印"
        '
        'CheckBox4
        '
        Me.CheckBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox4.Location = New System.Drawing.Point(15, 12)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(85, 21)
        Me.CheckBox4.TabIndex = 0
        Me.CheckBox4.Text = "文字水印"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(170, 11)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(220, 23)
        Me.TextBox6.TabIndex = 1
        '
        'CheckBox5
        '
        Me.CheckBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox5.Location = New System.Drawing.Point(15, 44)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(150, 21)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "日期水印(拍摄时间)"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox4.Items.AddRange(New Object() {"2024年5月1日 08:30:00", "2024年5月1日", "2024.5.1 08:30:00", "2024/5/1 08:30:00", "2024年5月1日 星期三", "2024/5/1 星期三", "2024.5.1 星期三", "20240501"})
        Me.ComboBox4.Location = New System.Drawing.Point(170, 42)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(220, 25)
        Me.ComboBox4.TabIndex = 3
        '
        'CheckBox11
        '
        Me.CheckBox11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox11.Location = New System.Drawing.Point(15, 76)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(85, 21)
        Me.CheckBox11.TabIndex = 4
        Me.CheckBox11.Text = "图片水印"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(170, 75)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(220, 23)
        Me.TextBox7.TabIndex = 5
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(400, 70)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(85, 32)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "选择图片"
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Location = New System.Drawing.Point(520, 40)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 30)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "预览效果"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.CheckBox7)
        Me.GroupBox3.Controls.Add(Me.CheckBox6)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 108)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(380, 140)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "文字样式"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "字体："
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox3.Location = New System.Drawing.Point(55, 23)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(150, 25)
        Me.ComboBox3.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(220, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 17)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "颜色："
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label33.Location = New System.Drawing.Point(265, 25)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(40, 20)
        Me.Label33.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 62)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 17)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "字号："
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(55, 60)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(60, 23)
        Me.NumericUpDown3.TabIndex = 5
        Me.NumericUpDown3.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(118, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(19, 17)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "%"
        '
        'CheckBox7
        '
        Me.CheckBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox7.Location = New System.Drawing.Point(160, 61)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(55, 21)
        Me.CheckBox7.TabIndex = 7
        Me.CheckBox7.Text = "粗体"
        '
        'CheckBox6
        '
        Me.CheckBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox6.Location = New System.Drawing.Point(225, 61)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(55, 21)
        Me.CheckBox6.TabIndex = 8
        Me.CheckBox6.Text = "描边"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(282, 60)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(60, 23)
        Me.NumericUpDown4.TabIndex = 9
        Me.NumericUpDown4.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(345, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(19, 17)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "%"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(118, 100)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(143, 17)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "字号为图片短边的百分比"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.ComboBox1)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Location = New System.Drawing.Point(395, 108)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(367, 140)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "位置与边距"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "位置："
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"右下角", "左上角", "左下角", "右上角", "中间", "中上", "中下"})
        Me.ComboBox1.Location = New System.Drawing.Point(55, 23)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 25)
        Me.ComboBox1.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(68, 17)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "左右边距："
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(80, 60)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 23)
        Me.NumericUpDown1.TabIndex = 3
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(143, 62)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(19, 17)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "%"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(180, 62)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(68, 17)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "上下边距："
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(250, 60)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(60, 23)
        Me.NumericUpDown2.TabIndex = 6
        Me.NumericUpDown2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(313, 62)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(19, 17)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "%"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(112, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(143, 17)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "边距为图片宽高的百分比"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBox2)
        Me.TabPage4.Controls.Add(Me.TextBox5)
        Me.TabPage4.Controls.Add(Me.Label45)
        Me.TabPage4.Controls.Add(Me.Label46)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.CheckBox1)
        Me.TabPage4.Controls.Add(Me.Label41)
        Me.TabPage4.Controls.Add(Me.RadioButton3)
        Me.TabPage4.Controls.Add(Me.RadioButton4)
        Me.TabPage4.Controls.Add(Me.RadioButton5)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.CheckBox8)
        Me.TabPage4.Controls.Add(Me.CheckBox9)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(772, 270)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "DPI/格式/文件名"
        '
        'CheckBox2
        '
        Me.CheckBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox2.Location = New System.Drawing.Point(20, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(80, 21)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "修改DPI"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(105, 19)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(70, 23)
        Me.TextBox5.TabIndex = 1
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(180, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(28, 17)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "DPI"
        Me.Label45.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(215, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(90, 17)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "常用72/96/300"
        Me.Label46.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(315, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(95, 17)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "更多格式转换→"
        Me.Label47.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox1.Location = New System.Drawing.Point(20, 55)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(110, 21)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "删除EXIF信息"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(20, 92)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(68, 17)
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "输出格式："
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton3.Location = New System.Drawing.Point(95, 90)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(55, 21)
        Me.RadioButton3.TabIndex = 7
        Me.RadioButton3.Text = "JPG"
        '
        'RadioButton4
        '
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton4.Location = New System.Drawing.Point(155, 90)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(55, 21)
        Me.RadioButton4.TabIndex = 8
        Me.RadioButton4.Text = "PNG"
        '
        'RadioButton5
        '
        Me.RadioButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton5.Location = New System.Drawing.Point(215, 90)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(100, 21)
        Me.RadioButton5.TabIndex = 9
        Me.RadioButton5.Text = "保持原格式"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 127)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 17)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "文件名："
        '
        'CheckBox8
        '
        Me.CheckBox8.Checked = True
        Me.CheckBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox8.Location = New System.Drawing.Point(95, 125)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(85, 21)
        Me.CheckBox8.TabIndex = 11
        Me.CheckBox8.Text = "原文件名"
        '
        'CheckBox9
        '
        Me.CheckBox9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox9.Location = New System.Drawing.Point(185, 125)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(135, 21)
        Me.CheckBox9.TabIndex = 12
        Me.CheckBox9.Text = "文件名加时间后缀"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Location = New System.Drawing.Point(450, 15)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(300, 140)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "说明"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(66, 60)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(167, 17)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "修改DPI不会改变图片像素尺寸"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.UiCheckBox2)
        Me.TabPage2.Controls.Add(Me.UiCheckBox3)
        Me.TabPage2.Controls.Add(Me.UiTextBox1)
        Me.TabPage2.Controls.Add(Me.SelectButton)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(772, 270)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "输出目录"
        '
        'UiCheckBox2
        '
        Me.UiCheckBox2.Checked = True
        Me.UiCheckBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox2.Location = New System.Drawing.Point(20, 20)
        Me.UiCheckBox2.Name = "UiCheckBox2"
        Me.UiCheckBox2.Size = New System.Drawing.Size(220, 21)
        Me.UiCheckBox2.TabIndex = 0
        Me.UiCheckBox2.Text = "默认输出到 文档\ImageTools"
        '
        'UiCheckBox3
        '
        Me.UiCheckBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox3.Location = New System.Drawing.Point(20, 55)
        Me.UiCheckBox3.Name = "UiCheckBox3"
        Me.UiCheckBox3.Size = New System.Drawing.Size(125, 21)
        Me.UiCheckBox3.TabIndex = 1
        Me.UiCheckBox3.Text = "自定义输出目录"
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Location = New System.Drawing.Point(150, 54)
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Size = New System.Drawing.Size(400, 23)
        Me.UiTextBox1.TabIndex = 2
        '
        'SelectButton
        '
        Me.SelectButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelectButton.Location = New System.Drawing.Point(560, 49)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(75, 32)
        Me.SelectButton.TabIndex = 3
        Me.SelectButton.Text = "选择..."
        '
        'CheckBox3
        '
        Me.CheckBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox3.Location = New System.Drawing.Point(20, 365)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(95, 21)
        Me.CheckBox3.TabIndex = 5
        Me.CheckBox3.Text = "多线程处理"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Enabled = False
        Me.NumericUpDown5.Location = New System.Drawing.Point(120, 364)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(50, 23)
        Me.NumericUpDown5.TabIndex = 6
        Me.NumericUpDown5.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(173, 367)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(20, 17)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "倍"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label28.Location = New System.Drawing.Point(195, 367)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 17)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "?"
        '
        'UiCheckBox1
        '
        Me.UiCheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox1.Location = New System.Drawing.Point(20, 400)
        Me.UiCheckBox1.Name = "UiCheckBox1"
        Me.UiCheckBox1.Size = New System.Drawing.Size(85, 21)
        Me.UiCheckBox1.TabIndex = 9
        Me.UiCheckBox1.Text = "保存设置"
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Location = New System.Drawing.Point(340, 360)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 40)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "一键处理"
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Location = New System.Drawing.Point(500, 364)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 32)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "打开输出目录"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(352, 405)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "正在处理，请稍候…"
        Me.Label5.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(345, 428)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(130, 17)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "处理期间请勿关闭程序"
        Me.Label17.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(20, 452)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(780, 20)
        Me.ProgressBar1.TabIndex = 14
        Me.ProgressBar1.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 480)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(180, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "支持 JPG/PNG/BMP/GIF/TIFF"
        '
        'RoundedButton1
        '
        Me.RoundedButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton1.Location = New System.Drawing.Point(20, 510)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.Size = New System.Drawing.Size(100, 32)
        Me.RoundedButton1.TabIndex = 16
        Me.RoundedButton1.Text = "图片压缩"
        '
        'RoundedButton2
        '
        Me.RoundedButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton2.Location = New System.Drawing.Point(130, 510)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.Size = New System.Drawing.Size(100, 32)
        Me.RoundedButton2.TabIndex = 17
        Me.RoundedButton2.Text = "旋转翻转"
        '
        'RoundedButton3
        '
        Me.RoundedButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton3.Location = New System.Drawing.Point(240, 510)
        Me.RoundedButton3.Name = "RoundedButton3"
        Me.RoundedButton3.Size = New System.Drawing.Size(100, 32)
        Me.RoundedButton3.TabIndex = 18
        Me.RoundedButton3.Text = "格式转换"
        '
        'CustomUIButton1
        '
        Me.CustomUIButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton1.Location = New System.Drawing.Point(350, 510)
        Me.CustomUIButton1.Name = "CustomUIButton1"
        Me.CustomUIButton1.Size = New System.Drawing.Size(100, 32)
        Me.CustomUIButton1.TabIndex = 19
        Me.CustomUIButton1.Text = "批量重命名"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(500, 505)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'ProcessBar2
        '
        Me.ProcessBar2.Location = New System.Drawing.Point(20, 550)
        Me.ProcessBar2.Name = "ProcessBar2"
        Me.ProcessBar2.Size = New System.Drawing.Size(430, 16)
        Me.ProcessBar2.TabIndex = 21
        Me.ProcessBar2.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(20, 575)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(269, 17)
        Me.Label39.TabIndex = 22
        Me.Label39.Text = "精简版：压缩、旋转、转换、重命名需下载模块"
        Me.Label39.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label40.ForeColor = System.Drawing.Color.Blue
        Me.Label40.Location = New System.Drawing.Point(560, 575)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(56, 17)
        Me.Label40.TabIndex = 23
        Me.Label40.Text = "格式转换"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.Location = New System.Drawing.Point(630, 575)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 17)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "分享"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label31.Location = New System.Drawing.Point(675, 575)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 17)
        Me.Label31.TabIndex = 25
        Me.Label31.Text = "关于"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label32.Location = New System.Drawing.Point(720, 575)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 17)
        Me.Label32.TabIndex = 26
        Me.Label32.Text = "在线帮助"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 600)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.ProcessBar2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CustomUIButton1)
        Me.Controls.Add(Me.RoundedButton3)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.UiCheckBox1)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "网之映图片批量处理工具"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents NumericUpDown5 As NumericUpDown
    Friend WithEvents Label28 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label39 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label37 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents Label29 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Label41 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label43 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents CheckBox8 As Sunny.UI.UICheckBox
    Friend WithEvents CheckBox9 As Sunny.UI.UICheckBox
    Friend WithEvents RadioButton3 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton4 As Sunny.UI.UIRadioButton
    Friend WithEvents CheckBox1 As Sunny.UI.UICheckBox
    Friend WithEvents RadioButton5 As Sunny.UI.UIRadioButton
    Friend WithEvents TextBox5 As Sunny.UI.UITextBox
    Friend WithEvents CheckBox2 As Sunny.UI.UICheckBox
    Friend WithEvents TextBox4 As Sunny.UI.UITextBox
    Friend WithEvents TextBox3 As Sunny.UI.UITextBox
    Friend WithEvents TextBox2 As Sunny.UI.UITextBox
    Friend WithEvents RadioButton1 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton7 As Sunny.UI.UIRadioButton
    Friend WithEvents RadioButton2 As Sunny.UI.UIRadioButton
    Friend WithEvents CheckBox5 As Sunny.UI.UICheckBox
    Friend WithEvents CheckBox4 As Sunny.UI.UICheckBox
    Friend WithEvents CheckBox11 As Sunny.UI.UICheckBox
    Friend WithEvents CheckBox3 As Sunny.UI.UICheckBox
    Friend WithEvents ComboBox4 As Sunny.UI.UIComboBox
    Friend WithEvents ComboBox3 As Sunny.UI.UIComboBox
    Friend WithEvents ComboBox1 As Sunny.UI.UIComboBox
    Friend WithEvents CheckBox7 As Sunny.UI.UICheckBox
End Class
