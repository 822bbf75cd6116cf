' Builds a preview window that shows the first image found in a folder with a text line and an
' optional logo drawn over it. All settings are read live from the owning Form1: the font, colour,
' size, stroke, position, date format and logo path. The constructor loads and scales the photo
' once into imageBitmap. A one-second timer then calls UpdateTextBitmap again and again. Each call
' renders text onto a transparent layer and stacks photo, text layer and logo into a new combined
' bitmap. It swaps that bitmap into PictureBox1 and releases the one it replaces. The shared state
' is imageBitmap, textBitmap and shownImagePath, plus the Form1 controls read on every tick.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports ExifLib

Public Class Form2
    Private folderPath As String
    Private textBox6Content As String
    Private checkBox5Checked As Boolean
    Private imageBitmap As Bitmap
    Private textBitmap As Bitmap
    Private shownImagePath As String
    ''' <summary>
    ''' Interval is in milliseconds, so the overlay is rebuilt about once a second and picks up any
    ''' settings changed on Form1 in the meantime.
    ''' </summary>
    Private WithEvents updateTimer As New Timer With {.Interval = 1000}
    Private mainForm As Form1 ' 声明为Form1类型

    ''' <summary>
    ''' LoadImage must run before the timer starts. If no image is found, imageBitmap stays Nothing
    ''' and every tick does nothing.
    ''' </summary>
    Public Sub New(folderPath As String, textBox6Content As String, checkBox5Checked As Boolean, form1 As Form1)
        InitializeComponent()
        Me.folderPath = folderPath
        Me.textBox6Content = textBox6Content
        Me.checkBox5Checked = checkBox5Checked
        Me.mainForm = form1 ' 初始化Form1对象

        ' 加载和显示图片
        LoadImage()

        ' 启动定时器
        AddHandler updateTimer.Tick, AddressOf UpdateTimer_Tick
        updateTimer.Start()
        Me.Icon = form1.Icon
    End Sub

    Private Sub LoadImage()
        ' The extension filter ignores case, so "A.JPG" matches ".jpg". "First" means whichever
        ' match Directory.GetFiles returns first.
        Dim imageFiles = Directory.GetFiles(folderPath).
        Where(Function(f) {".jpg", ".jpeg", ".png", ".tiff", ".ico", ".bmp", ".tif", ".gif"}.
        Any(Function(ext) f.EndsWith(ext, StringComparison.OrdinalIgnoreCase))).
        ToArray()
        If imageFiles.Length > 0 Then
            Dim firstImagePath = imageFiles(0)
            shownImagePath = firstImagePath
            ' The image is copied into a new 32bpp bitmap at 96 DPI so it can be used after the
            ' Using block disposes the loaded image, which releases the file.
            Using originalImage As Image = Image.FromFile(firstImagePath)
                imageBitmap = New Bitmap(originalImage.Width, originalImage.Height, Imaging.PixelFormat.Format32bppArgb)
                imageBitmap.SetResolution(96, 96)
                Using g As Graphics = Graphics.FromImage(imageBitmap)
                    g.DrawImage(originalImage, 0, 0, originalImage.Width, originalImage.Height)
                End Using

                ' 调整PictureBox大小以适应图像
                PictureBox1.Image = imageBitmap
                ' 使用辅助函数生成缩放后的尺寸
                PictureBox1.Size = GetScaledSize(imageBitmap, PictureBox1.Size)
                ' 根据PictureBox的大小调整窗体大小
                Me.Size = New Size(PictureBox1.Width + 14.5, PictureBox1.Height + 39)
                ' 设置窗体边框样式为固定单一边框
                Me.FormBorderStyle = FormBorderStyle.FixedDialog

                ' This layer is replaced straight away by UpdateTextBitmap, which disposes and
                ' recreates textBitmap at the current box size.
                textBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height, Imaging.PixelFormat.Format32bppArgb)
                textBitmap.SetResolution(96, 96)
                UpdateTextBitmap()
            End Using
        Else
            MessageBox.Show("没有找到图片文件。", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Uses the smaller of the two axis ratios so both sides fit, and images smaller than the
    ''' container are scaled up. Example: a 2000x1000 image in a 400x300 box gives ratioX 0.2 and
    ''' ratioY 0.3, so ratio 0.2 and a size of 400x200.
    ''' </summary>
    Private Function GetScaledSize(sourceImage As Image, containerSize As Size) As Size
        ' 计算缩放比例
        Dim ratioX As Double = CDbl(containerSize.Width) / sourceImage.Width
        Dim ratioY As Double = CDbl(containerSize.Height) / sourceImage.Height
        Dim ratio As Double = Math.Min(ratioX, ratioY)
        ' 返回缩放后的尺寸
        Return New Size(CInt(sourceImage.Width * ratio), CInt(sourceImage.Height * ratio))
    End Function


    ''' <summary>
    ''' Rebuilds the whole displayed picture in a fixed order: first the text on a transparent
    ''' layer, then photo, text layer and logo drawn onto a fresh bitmap, then the swap into
    ''' PictureBox1.
    ''' </summary>
    Private Sub UpdateTextBitmap()
        If imageBitmap Is Nothing Then
            MessageBox.Show("图片尚未加载。", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' 更新文字 Bitmap; the one drawn on the last tick is no longer needed.
        textBitmap?.Dispose()
        textBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height, Imaging.PixelFormat.Format32bppArgb)
        textBitmap.SetResolution(96, 96)

        Dim combinedBitmap As Bitmap
        Using textGraphics As Graphics = Graphics.FromImage(textBitmap)
            textGraphics.Clear(Color.Transparent)
            textGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

            Dim textToDraw As String = GetTextToDraw()
            Dim fontSize As Single = GetFontSize()
            Dim fontName As String = GetFontName()
            Dim textStyle As FontStyle = If(mainForm.CheckBox7.Checked, FontStyle.Bold, FontStyle.Regular)

            ' Size is in pixels, so text scales with the displayed box rather than with screen
            ' DPI.
            Dim textFont As New Font(fontName, fontSize, textStyle, GraphicsUnit.Pixel)
            Dim textBrush As New SolidBrush(GetFontColor())

            ' 计算文本大小以便调整文本框大小
            Dim textSize As SizeF = textGraphics.MeasureString(textToDraw, textFont)

            ' 绘制描边
            If mainForm.CheckBox6.Checked Then
                ' 计算描边宽度和半径
                Dim strokeRadius As Single = fontSize * CSng(mainForm.NumericUpDown4.Value / 100) * 1.5
                Dim strokeBrush As New SolidBrush(Color.FromArgb(128, Color.Black))
                Dim offset As Integer = CInt(fontSize * 0.03) ' 主体文字的偏移量
                For x As Integer = -CInt(strokeRadius) To CInt(strokeRadius)
                    For y As Integer = -CInt(strokeRadius) To CInt(strokeRadius)
                        If x * x + y * y <= strokeRadius * strokeRadius Then
                            textGraphics.DrawString(textToDraw, textFont, strokeBrush, GetTextPosition(textSize) + New SizeF(offset + x, offset + y))
                        End If
                    Next
                Next
                strokeBrush.Dispose()
            End If

            ' The main text is drawn last and without the offset, so it sits on top of the outline
            ' copies.
            textGraphics.DrawString(textToDraw, textFont, textBrush, GetTextPosition(textSize))
            textFont.Dispose()
            textBrush.Dispose()
        End Using

        ' 创建最终的组合Bitmap
        combinedBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height, Imaging.PixelFormat.Format32bppArgb)
        Using finalGraphics As Graphics = Graphics.FromImage(combinedBitmap)
            ' The photo goes first, then the text layer over it, and the logo last, so the logo
            ' covers text where they overlap.
            finalGraphics.DrawImage(imageBitmap, 0, 0, PictureBox1.Width, PictureBox1.Height)
            finalGraphics.DrawImage(textBitmap, 0, 0, PictureBox1.Width, PictureBox1.Height)

            ' 添加logo
            If mainForm.CheckBox11.Checked AndAlso File.Exists(mainForm.TextBox7.Text) Then
                Dim logoImage As Image = Image.FromFile(mainForm.TextBox7.Text)
                ' This is the same ratio the photo was shown at, so the logo shrinks with it.
                ' Example: a 2000-wide photo shown 400 wide gives 0.2, and a 500x250 logo becomes
                ' 100x50.
                Dim ratioX As Single = CSng(PictureBox1.Width / imageBitmap.Width)
                Dim ratioY As Single = CSng(PictureBox1.Height / imageBitmap.Height)
                Dim ratio As Single = Math.Min(ratioX, ratioY) ' 选择较小的比例因子以保持比例不变形

                Dim scaledWidth As Integer = CInt(logoImage.Width * ratio)
                Dim scaledHeight As Integer = CInt(logoImage.Height * ratio)
                Dim scaledLogoImage As New Bitmap(scaledWidth, scaledHeight)

                Using g As Graphics = Graphics.FromImage(scaledLogoImage)
                    g.DrawImage(logoImage, 0, 0, scaledWidth, scaledHeight)
                End Using
                logoImage.Dispose()

                ' The offsets are percentages of the box size. Example: NumericUpDown1 at 5 in a
                ' 400-wide box moves the logo 20 px in from the chosen edge.
                Dim scaleX As Single = CSng(mainForm.NumericUpDown1.Value / 100)
                Dim scaleY As Single = CSng(mainForm.NumericUpDown2.Value / 100)
                Dim offsetX As Integer = CInt(PictureBox1.Width * scaleX)
                Dim offsetY As Integer = CInt(PictureBox1.Height * scaleY)
                Dim x As Integer, y As Integer

                ' The option names mean bottom-right, top-left, bottom-left, top-right, centre,
                ' top-centre and bottom-centre. With any other text x and y stay 0, giving the
                ' top-left corner. For the centred cases the "/" result is a Double rounded back
                ' to Integer.
                Select Case mainForm.ComboBox1.Text
                    Case "右下角"
                        x = PictureBox1.Width - scaledWidth - offsetX
                        y = PictureBox1.Height - scaledHeight - offsetY
                    Case "左上角"
                        x = offsetX
                        y = offsetY
                    Case "左下角"
                        x = offsetX
                        y = PictureBox1.Height - scaledHeight - offsetY
                    Case "右上角"
                        x = PictureBox1.Width - scaledWidth - offsetX
                        y = offsetY
                    Case "中间"
                        x = (PictureBox1.Width - scaledWidth) / 2 + offsetX
                        y = (PictureBox1.Height - scaledHeight) / 2 + offsetY
                    Case "中上"
                        x = (PictureBox1.Width - scaledWidth) / 2 + offsetX
                        y = offsetY
                    Case "中下"
                        x = (PictureBox1.Width - scaledWidth) / 2 + offsetX
                        y = PictureBox1.Height - scaledHeight - offsetY
                End Select

                finalGraphics.DrawImage(scaledLogoImage, x, y)
                scaledLogoImage.Dispose()
            End If
        End Using

        ' The previous combined picture is released; the loaded photo itself stays.
        Dim previousImage As Image = PictureBox1.Image
        PictureBox1.Image = combinedBitmap
        If previousImage IsNot imageBitmap Then previousImage?.Dispose()
    End Sub

    ''' <summary>
    ''' CheckBox5 takes precedence whether CheckBox4 is on or not. It produces the EXIF capture
    ''' date, or the file creation time when that is missing, in the chosen format. Otherwise
    ''' CheckBox4 gives the fixed text from TextBox6, and with neither set the text is empty.
    ''' </summary>
    Private Function GetTextToDraw() As String
        Dim fixedText As String = mainForm.TextBox6.Text
        If mainForm.CheckBox4.Checked Then
            If mainForm.CheckBox5.Checked Then
                Dim originalImage As Image = PictureBox1.Image
                If originalImage IsNot Nothing Then
                    Dim firstImagePath As String = shownImagePath
                    Dim exifDateTime = GetExifDateTime(firstImagePath)
                    If String.IsNullOrEmpty(exifDateTime) Then
                        Return File.GetCreationTime(firstImagePath).ToString(GetDateFormat())
                    Else
                        Return exifDateTime
                    End If
                Else
                    ' This "no image" text only appears if PictureBox1 has no image.
                    Return "无图片"
                End If
            Else
                Return fixedText
            End If
        Else
            If mainForm.CheckBox5.Checked Then
                Dim originalImage As Image = PictureBox1.Image
                If originalImage IsNot Nothing Then
                    Dim firstImagePath As String = shownImagePath
                    Dim exifDateTime = GetExifDateTime(firstImagePath)
                    If String.IsNullOrEmpty(exifDateTime) Then
                        Return File.GetCreationTime(firstImagePath).ToString(GetDateFormat())
                    Else
                        Return exifDateTime
                    End If
                Else
                    Return "无图片"
                End If
            Else
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Any failure to open or parse the file is swallowed and yields an empty string, which makes
    ''' the caller fall back to the file creation time.
    ''' </summary>
    Private Function GetExifDateTime(filePath As String) As String
        Try
            Using reader As New ExifReader(filePath)
                Dim takenTime As DateTime
                If reader.GetTagValue(Of DateTime)(ExifTags.DateTimeOriginal, takenTime) Then
                    Return takenTime.ToString(GetDateFormat())
                End If
            End Using
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    Private Function GetDateFormat() As String
        ' SelectedIndex -1 (nothing selected) and any index above 7 fall to Case Else. The "dddd"
        ' patterns print the full weekday name in the current culture.
        Select Case mainForm.ComboBox4.SelectedIndex
            Case 0
                Return "yyyy年M月d日 HH:mm:ss"
            Case 1
                Return "yyyy年M月d日"
            Case 2
                Return "yyyy.M.d HH:mm:ss"
            Case 3
                Return "yyyy/M/d HH:mm:ss"
            Case 4
                Return "yyyy年M月d日 dddd"
            Case 5
                Return "yyyy/M/d dddd"
            Case 6
                Return "yyyy.M.d dddd"
            Case 7
                Return "yyyyMMdd"
            Case Else
                Return "yyyy/M/d HH:mm:ss"
        End Select
    End Function

    Private Function GetFontName() As String
        ' Falls back to Arial when nothing is selected in ComboBox3.
        Return If(mainForm.ComboBox3.SelectedItem IsNot Nothing, mainForm.ComboBox3.SelectedItem.ToString(), "Arial")
    End Function

    Private Function GetFontColor() As Color
        ' The colour comes from the background of Label33, not from a colour setting value.
        Return mainForm.Label33.BackColor
    End Function

    ''' <summary>
    ''' Positions the text box by the same corner names and percentage offsets as the logo. Here
    ''' "中间" centres without offsets. If the selection matches no case, x and y stay 0.
    ''' </summary>
    Private Function GetTextPosition(textSize As SizeF) As PointF
        Dim imageWidth As Integer = PictureBox1.Width
        Dim imageHeight As Integer = PictureBox1.Height
        Dim scaleX As Single = CSng(mainForm.NumericUpDown1.Value / 100)
        Dim scaleY As Single = CSng(mainForm.NumericUpDown2.Value / 100)
        Dim offsetX As Integer = CInt(imageWidth * scaleX)
        Dim offsetY As Integer = CInt(imageHeight * scaleY)
        Dim x As Single
        Dim y As Single
        Select Case mainForm.ComboBox1.SelectedItem.ToString()
            Case "右下角"
                ' Example: a 400x200 box, text measured 120x30, with 5% offsets of 20 and 10,
                ' gives x=260 and y=160.
                x = PictureBox1.Width - textSize.Width - offsetX
                y = PictureBox1.Height - textSize.Height - offsetY
            Case "右上角"
                x = PictureBox1.Width - textSize.Width - offsetX
                y = offsetY
            Case "左上角"
                x = offsetX
                y = offsetY
            Case "左下角"
                x = offsetX
                y = PictureBox1.Height - textSize.Height - offsetY
            Case "中间"
                x = (PictureBox1.Width - textSize.Width) / 2
                y = (PictureBox1.Height - textSize.Height) / 2
            Case "中上"
                x = (PictureBox1.Width - CInt(textSize.Width)) / 2 + offsetX
                y = offsetY
            Case "中下"
                x = (PictureBox1.Width - CInt(textSize.Width)) / 2 + offsetX
                y = PictureBox1.Height - CInt(textSize.Height) - offsetY
        End Select

        Return New PointF(x, y)
    End Function

    ''' <summary>
    ''' The imageBitmap check prevents UpdateTextBitmap from showing its error box every second when
    ''' no image was loaded.
    ''' </summary>
    Private Sub UpdateTimer_Tick(sender As Object, e As EventArgs)
        If imageBitmap IsNot Nothing Then
            UpdateTextBitmap()
        End If
    End Sub

    ''' <summary>
    ''' Example: a 400x200 box with NumericUpDown3 at 10 gives a 20 px font, based on the shorter
    ''' side.
    ''' </summary>
    Private Function GetFontSize() As Single
        ' 计算字体大小相对于图片较短边的比例
        Dim scaleFactor As Single = CSng(mainForm.NumericUpDown3.Value / 100)
        ' 根据图片的较短边计算字体大小
        Dim minDimension As Single = Math.Min(PictureBox1.Width, PictureBox1.Height)
        Dim fontSize As Single = minDimension * scaleFactor
        ' 返回计算后的字体大小
        Return fontSize
    End Function

End Class
