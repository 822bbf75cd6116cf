<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImagesConvert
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImagesConvert))
        Me.listViewFiles = New System.Windows.Forms.ListView()
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ViewImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFolderMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSaveFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.clearListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.labelInfo = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.CustomProgressBar1 = New Sunny.UI.UIProcessBar()
        Me.ComboBox1 = New Sunny.UI.UIComboBox()
        Me.ComboBox2 = New Sunny.UI.UIComboBox()
        Me.ComboBox3 = New Sunny.UI.UIComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.UiCheckBox1 = New Sunny.UI.UICheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.UiLabel1 = New Sunny.UI.UILabel()
        Me.UiLabel2 = New Sunny.UI.UILabel()
        Me.UiCheckBox2 = New Sunny.UI.UICheckBox()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CustomUIButton2 = New CustomUIButton()
        Me.CustomUIButton1 = New CustomUIButton()
        Me.RoundedButton2 = New CustomUIButton()
        Me.RoundedButton1 = New CustomUIButton()
        Me.RoundedButton3 = New CustomUIButton()
        Me.contextMenuStrip1.SuspendLayout()
        Me.ComboBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'listViewFiles
        '
        Me.listViewFiles.AllowDrop = True
        Me.listViewFiles.ContextMenuStrip = Me.contextMenuStrip1
        Me.listViewFiles.HideSelection = False
        Me.listViewFiles.Location = New System.Drawing.Point(26, 63)
        Me.listViewFiles.Name = "listViewFiles"
        Me.listViewFiles.OwnerDraw = True
        Me.listViewFiles.Size = New System.Drawing.Size(784, 529)
        Me.listViewFiles.TabIndex = 0
        Me.listViewFiles.UseCompatibleStateImageBehavior = False
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewImage, Me.deleteMenuItem, Me.OpenFolderMenuItem, Me.OpenSaveFolder, Me.clearListMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(185, 114)
        '
        'ViewImage
        '
        Me.ViewImage.Name = "ViewImage"
        Me.ViewImage.Size = New System.Drawing.Size(184, 22)
        Me.ViewImage.Text = "预览图片和参数"
        '
        'deleteMenuItem
        '
        Me.deleteMenuItem.Name = "deleteMenuItem"
        Me.deleteMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.deleteMenuItem.Text = "删除图片"
        '
        'OpenFolderMenuItem
        '
        Me.OpenFolderMenuItem.Name = "OpenFolderMenuItem"
        Me.OpenFolderMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.OpenFolderMenuItem.Text = "打开图片所在文件夹"
        '
        'OpenSaveFolder
        '
        Me.OpenSaveFolder.Name = "OpenSaveFolder"
        Me.OpenSaveFolder.Size = New System.Drawing.Size(184, 22)
        Me.OpenSaveFolder.Text = "打开输出保存目录"
        '
        'clearListMenuItem
        '
        Me.clearListMenuItem.Name = "clearListMenuItem"
        Me.clearListMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.clearListMenuItem.Text = "清空列表"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(847, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(266, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "支持处理转换下列后缀格式的图片："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(847, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 147)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = ".jpg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".jpeg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".png" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".gif" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".bmp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".tif" &
    "f" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".dng"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(905, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 147)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = ".cr2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".nef" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".arw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".orf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".raf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".rw2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".crw"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(962, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 147)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = ".psd" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".pbm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".pgm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".ppm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".tga" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".bmp2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".bmp3"
        '
        'labelInfo
        '
        Me.labelInfo.AutoSize = True
        Me.labelInfo.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelInfo.ForeColor = System.Drawing.Color.Red
        Me.labelInfo.Location = New System.Drawing.Point(266, 595)
        Me.labelInfo.Name = "labelInfo"
        Me.labelInfo.Size = New System.Drawing.Size(266, 21)
        Me.labelInfo.TabIndex = 8
        Me.labelInfo.Text = "这里是提示信息，很多信息这里显示"
        Me.labelInfo.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(897, 563)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 21)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "正在转换中，请稍后..."
        Me.Label6.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(846, 360)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "输出图片格式"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("微软雅黑", 10.5!)
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(846, 436)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 20)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "ICO图标大小"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("微软雅黑", 10.5!)
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(998, 360)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 20)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "输出分辨率"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(218, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(479, 12)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "点击按钮添加文件/文件夹，或拖动到图片列表中，右键操作图片，双击预览图片，可多选"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label10.Font = New System.Drawing.Font("微软雅黑", 10.5!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(846, 310)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(261, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "输出目录在主界面可进行选择，点击设置"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(24, 595)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "图片总数："
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(848, 285)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(272, 17)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "如有暂未支持的格式，可以首页右下角反馈给我们"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 21)
        Me.Label14.TabIndex = 23
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(111, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'CustomProgressBar1
        '
        Me.CustomProgressBar1.FillColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomProgressBar1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomProgressBar1.Location = New System.Drawing.Point(26, 63)
        Me.CustomProgressBar1.MinimumSize = New System.Drawing.Size(3, 3)
        Me.CustomProgressBar1.Name = "CustomProgressBar1"
        Me.CustomProgressBar1.Size = New System.Drawing.Size(784, 27)
        Me.CustomProgressBar1.TabIndex = 25
        Me.CustomProgressBar1.Text = "UiProcessBar1"
        Me.CustomProgressBar1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DataSource = Nothing
        Me.ComboBox1.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox1.DropDownWidth = 108
        Me.ComboBox1.FillColor = System.Drawing.Color.White
        Me.ComboBox1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox1.ItemHoverColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox1.Items.AddRange(New Object() {"JPG", "PNG", "JPEG", "ICO", "GIF", "BMP", "TIFF", "WEBP", "HEIC"})
        Me.ComboBox1.ItemSelectForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox1.Location = New System.Drawing.Point(851, 383)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBox1.MinimumSize = New System.Drawing.Size(63, 0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Padding = New System.Windows.Forms.Padding(0, 0, 30, 2)
        Me.ComboBox1.Size = New System.Drawing.Size(108, 29)
        Me.ComboBox1.SymbolSize = 24
        Me.ComboBox1.TabIndex = 26
        Me.ComboBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ComboBox1.Watermark = ""
        '
        'ComboBox2
        '
        Me.ComboBox2.DataSource = Nothing
        Me.ComboBox2.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox2.DropDownWidth = 108
        Me.ComboBox2.FillColor = System.Drawing.Color.White
        Me.ComboBox2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox2.ItemHoverColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox2.Items.AddRange(New Object() {"不修改", "72", "96", "150", "300", "350", "600", "1200"})
        Me.ComboBox2.ItemSelectForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox2.Location = New System.Drawing.Point(1002, 383)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBox2.MinimumSize = New System.Drawing.Size(63, 0)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Padding = New System.Windows.Forms.Padding(0, 0, 30, 2)
        Me.ComboBox2.Size = New System.Drawing.Size(108, 29)
        Me.ComboBox2.SymbolSize = 24
        Me.ComboBox2.TabIndex = 27
        Me.ComboBox2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ComboBox2.Watermark = ""
        '
        'ComboBox3
        '
        Me.ComboBox3.Controls.Add(Me.Label14)
        Me.ComboBox3.DataSource = Nothing
        Me.ComboBox3.DropDownStyle = Sunny.UI.UIDropDownStyle.DropDownList
        Me.ComboBox3.DropDownWidth = 108
        Me.ComboBox3.FillColor = System.Drawing.Color.White
        Me.ComboBox3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox3.ItemHoverColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox3.Items.AddRange(New Object() {"16x16", "24x24", "32x32", "48x48", "64x64", "72x72", "80x80", "96x96", "128x128", "256x256"})
        Me.ComboBox3.ItemSelectForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox3.Location = New System.Drawing.Point(851, 461)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBox3.MinimumSize = New System.Drawing.Size(63, 0)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Padding = New System.Windows.Forms.Padding(0, 0, 30, 2)
        Me.ComboBox3.Size = New System.Drawing.Size(108, 29)
        Me.ComboBox3.SymbolSize = 24
        Me.ComboBox3.TabIndex = 28
        Me.ComboBox3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ComboBox3.Watermark = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(847, 259)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(234, 21)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "非以上后缀的图片无法添加处理"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(1025, 99)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(108, 126)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = ".webp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".heic" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".ico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".s" &
    "vg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".jfif" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ".txt(文本文档)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(1, 625)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1140, 120)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(846, 333)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(274, 20)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "输出文件名为：原文件名.原后缀+输出后缀"
        '
        'UiCheckBox1
        '
        Me.UiCheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox1.Location = New System.Drawing.Point(998, 414)
        Me.UiCheckBox1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox1.Name = "UiCheckBox1"
        Me.UiCheckBox1.Size = New System.Drawing.Size(104, 18)
        Me.UiCheckBox1.TabIndex = 37
        Me.UiCheckBox1.Text = "保持像素尺寸"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(1098, 418)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "？"
        '
        'UiLabel1
        '
        Me.UiLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiLabel1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel1.ForeColor = System.Drawing.Color.Red
        Me.UiLabel1.Location = New System.Drawing.Point(1025, 227)
        Me.UiLabel1.Name = "UiLabel1"
        Me.UiLabel1.Size = New System.Drawing.Size(77, 24)
        Me.UiLabel1.TabIndex = 39
        Me.UiLabel1.Text = "所有格式"
        '
        'UiLabel2
        '
        Me.UiLabel2.BackColor = System.Drawing.Color.OrangeRed
        Me.UiLabel2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiLabel2.ForeColor = System.Drawing.Color.White
        Me.UiLabel2.Location = New System.Drawing.Point(26, 63)
        Me.UiLabel2.Name = "UiLabel2"
        Me.UiLabel2.Size = New System.Drawing.Size(784, 27)
        Me.UiLabel2.TabIndex = 40
        Me.UiLabel2.Text = "正在加载文件中，请稍后..."
        Me.UiLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.UiLabel2.Visible = False
        '
        'UiCheckBox2
        '
        Me.UiCheckBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UiCheckBox2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiCheckBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.UiCheckBox2.Location = New System.Drawing.Point(998, 436)
        Me.UiCheckBox2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.UiCheckBox2.Name = "UiCheckBox2"
        Me.UiCheckBox2.Size = New System.Drawing.Size(109, 23)
        Me.UiCheckBox2.TabIndex = 42
        Me.UiCheckBox2.Text = "圆角图片/icon"
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.DoubleValue = 30.0R
        Me.UiTextBox1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.IntValue = 30
        Me.UiTextBox1.Location = New System.Drawing.Point(1068, 461)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(42, 29)
        Me.UiTextBox1.TabIndex = 43
        Me.UiTextBox1.Text = "30"
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox1.Visible = False
        Me.UiTextBox1.Watermark = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(998, 465)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 20)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "圆角半径:"
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(848, 415)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(116, 17)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "该格式圆角无法使用"
        Me.Label19.Visible = False
        '
        'CustomUIButton2
        '
        Me.CustomUIButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton2.FillColor = System.Drawing.Color.OrangeRed
        Me.CustomUIButton2.FillDisableColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CustomUIButton2.FillHoverColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CustomUIButton2.FillPressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CustomUIButton2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton2.ForeDisableColor = System.Drawing.Color.White
        Me.CustomUIButton2.Location = New System.Drawing.Point(719, 27)
        Me.CustomUIButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton2.Name = "CustomUIButton2"
        Me.CustomUIButton2.RectColor = System.Drawing.Color.Transparent
        Me.CustomUIButton2.RectDisableColor = System.Drawing.Color.Transparent
        Me.CustomUIButton2.RectHoverColor = System.Drawing.Color.Transparent
        Me.CustomUIButton2.RectPressColor = System.Drawing.Color.Transparent
        Me.CustomUIButton2.RectSelectedColor = System.Drawing.Color.Transparent
        Me.CustomUIButton2.Size = New System.Drawing.Size(91, 30)
        Me.CustomUIButton2.TabIndex = 41
        Me.CustomUIButton2.Text = "过滤列表文件"
        Me.CustomUIButton2.TipsFont = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'CustomUIButton1
        '
        Me.CustomUIButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton1.Location = New System.Drawing.Point(850, 27)
        Me.CustomUIButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton1.Name = "CustomUIButton1"
        Me.CustomUIButton1.Size = New System.Drawing.Size(260, 43)
        Me.CustomUIButton1.TabIndex = 33
        Me.CustomUIButton1.Text = "创建格式转换的桌面快捷方式"
        Me.CustomUIButton1.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RoundedButton2
        '
        Me.RoundedButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton2.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton2.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton2.FillDisableColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RoundedButton2.FillHoverColor = System.Drawing.Color.Magenta
        Me.RoundedButton2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton2.ForeDisableColor = System.Drawing.Color.White
        Me.RoundedButton2.Location = New System.Drawing.Point(122, 27)
        Me.RoundedButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.Radius = 10
        Me.RoundedButton2.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton2.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton2.Size = New System.Drawing.Size(90, 30)
        Me.RoundedButton2.TabIndex = 31
        Me.RoundedButton2.Text = "添加文件夹"
        Me.RoundedButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RoundedButton1
        '
        Me.RoundedButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton1.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton1.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.RoundedButton1.FillDisableColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RoundedButton1.FillHoverColor = System.Drawing.Color.Magenta
        Me.RoundedButton1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton1.ForeDisableColor = System.Drawing.Color.White
        Me.RoundedButton1.Location = New System.Drawing.Point(26, 27)
        Me.RoundedButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.Radius = 10
        Me.RoundedButton1.RectColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectDisableColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectHoverColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectPressColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSelectedColor = System.Drawing.Color.Transparent
        Me.RoundedButton1.RectSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.None
        Me.RoundedButton1.Size = New System.Drawing.Size(90, 30)
        Me.RoundedButton1.TabIndex = 30
        Me.RoundedButton1.Text = "添加文件"
        Me.RoundedButton1.TipsFont = New System.Drawing.Font("微软雅黑", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'RoundedButton3
        '
        Me.RoundedButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedButton3.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton3.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton3.FillDisableColor = System.Drawing.Color.OrangeRed
        Me.RoundedButton3.FillHoverColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.RoundedButton3.FillPressColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton3.FillSelectedColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton3.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RoundedButton3.ForeDisableColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RoundedButton3.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.RoundedButton3.Location = New System.Drawing.Point(890, 507)
        Me.RoundedButton3.MinimumSize = New System.Drawing.Size(1, 1)
        Me.RoundedButton3.Name = "RoundedButton3"
        Me.RoundedButton3.Radius = 20
        Me.RoundedButton3.RectColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton3.RectDisableColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.RoundedButton3.RectHoverColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.RoundedButton3.RectPressColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton3.RectSelectedColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.RoundedButton3.Size = New System.Drawing.Size(173, 53)
        Me.RoundedButton3.Style = Sunny.UI.UIStyle.Custom
        Me.RoundedButton3.TabIndex = 29
        Me.RoundedButton3.Text = "一键转换"
        Me.RoundedButton3.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'ImagesConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1142, 746)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.UiTextBox1)
        Me.Controls.Add(Me.UiCheckBox2)
        Me.Controls.Add(Me.CustomUIButton2)
        Me.Controls.Add(Me.UiLabel2)
        Me.Controls.Add(Me.UiLabel1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.UiCheckBox1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CustomUIButton1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.RoundedButton3)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CustomProgressBar1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.labelInfo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.listViewFiles)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ImagesConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "网之映图片格式转换 - 专业版"
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.ComboBox3.ResumeLayout(False)
        Me.ComboBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents listViewFiles As ListView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents labelInfo As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents contextMenuStrip1 As ContextMenuStrip
    Friend WithEvents deleteMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFolderMenuItem As ToolStripMenuItem
    Friend WithEvents clearListMenuItem As ToolStripMenuItem
    Friend WithEvents Label12 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents CustomProgressBar1 As Sunny.UI.UIProcessBar
    Friend WithEvents ComboBox1 As Sunny.UI.UIComboBox
    Friend WithEvents ComboBox2 As Sunny.UI.UIComboBox
    Friend WithEvents ComboBox3 As Sunny.UI.UIComboBox
    Friend WithEvents RoundedButton3 As CustomUIButton
    Friend WithEvents RoundedButton1 As CustomUIButton
    Friend WithEvents RoundedButton2 As CustomUIButton
    Friend WithEvents OpenSaveFolder As ToolStripMenuItem
    Friend WithEvents Label15 As Label
    Friend WithEvents CustomUIButton1 As CustomUIButton
    Friend WithEvents Label16 As Label
    Friend WithEvents ViewImage As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents UiCheckBox1 As Sunny.UI.UICheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents UiLabel1 As Sunny.UI.UILabel
    Friend WithEvents UiLabel2 As Sunny.UI.UILabel
    Friend WithEvents CustomUIButton2 As CustomUIButton
    Friend WithEvents UiCheckBox2 As Sunny.UI.UICheckBox
    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
End Class
