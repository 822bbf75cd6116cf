Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ExifLib
Imports System.Threading

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Resizes one source image, optionally stamps a text and/or picture watermark, copies metadata
    ''' and saves the result into outputDirectory. The whole body runs on a pool thread through
    ''' Task.Run, and any exception thrown inside surfaces at the caller's Await, where
    ''' ProcessImagesWithoutThreadsAsync shows its error dialog. Only size, scale and format come in
    ''' as arguments; every other setting is read from the form's controls at the moment the image
    ''' is processed.
    ''' </summary>
    Private Async Function ProcessImageAsync(imagePath As String, outputDirectory As String, selectedWidth As Integer, selectedHeight As Integer, scaleFactor As Single, selectedFormat As ImageFormat, outputFormat As String) As Task
        ' Decoding, drawing and encoding all happen inside this lambda, so the UI thread stays
        ' responsive while the caller awaits the returned Task.
        Await Task.Run(Sub()
                           ' An empty path or output folder reports the error, restores the
                           ' button, and returns without saving anything.
                           If String.IsNullOrEmpty(imagePath) OrElse String.IsNullOrEmpty(outputDirectory) Then
                               ' Invoke blocks the worker until the message box is dismissed,
                               ' because MessageBox and RestoreButtonState work with controls
                               ' owned by the UI thread.
                               Me.Invoke(Sub()
                                             MessageBox.Show("无效的文件路径。")
                                             RestoreButtonState()
                                         End Sub)
                               ' Return leaves only the lambda, so the Task completes without an
                               ' exception and ProcessImagesWithoutThreadsAsync counts this call
                               ' as a successful image.
                               Return
                           End If
                           ' The source file stays open until originalImage is disposed after
                           ' saving, since its RawFormat is needed at Save; the Finally below also
                           ' releases it when a step fails.
                           Dim originalImage As Image = Image.FromFile(imagePath)
                           ' Declared as Nothing before the Try so that the Finally can dispose it
                           ' with ?. even when the Bitmap constructor itself throws.
                           Dim resizedImage As Bitmap = Nothing
                           Try

                               ' If neither radio button is checked, the original size is kept.
                               Dim resizedWidth As Integer = originalImage.Width
                               Dim resizedHeight As Integer = originalImage.Height
                               ' RadioButton1 means a fixed target size and RadioButton2 a scale
                               ' factor; they are tested in this order, so the fixed size takes
                               ' precedence.
                               If RadioButton1.Checked Then
                                   ' The values are used exactly as given; a zero or negative size
                                   ' makes the Bitmap constructor throw, and that exception
                                   ' reaches the caller's error handling.
                                   resizedWidth = selectedWidth
                                   resizedHeight = selectedHeight
                               ElseIf RadioButton2.Checked Then
                                   ' CInt rounds to nearest: 1001 x 0.25 = 250.25 gives 250. A zero
                                   ' result makes the Bitmap constructor throw.
                                   resizedWidth = CInt(originalImage.Width * scaleFactor)
                                   resizedHeight = CInt(originalImage.Height * scaleFactor)
                               End If
                               ' Starts as a blank bitmap, so no metadata reaches the output unless it
                               ' is copied below.
                               resizedImage = New Bitmap(resizedWidth, resizedHeight)

                               ' Stays 0 when TextBox5 is empty and is only applied when TryParse
                               ' succeeds.
                               Dim newResolution As Single
                               ' With CheckBox2 clear, the output inherits the source's horizontal
                               ' and vertical DPI, so a photo tagged 300 DPI is still tagged 300
                               ' DPI after resizing.
                               If CheckBox2.Checked Then
                                   ' If the text does not parse, the bitmap keeps its default
                                   ' resolution.
                                   If Not String.IsNullOrEmpty(TextBox5.Text) AndAlso Single.TryParse(TextBox5.Text, newResolution) Then
                                       ' The same value is applied to both axes: entering 72 tags
                                       ' the output 72x72 DPI, and its pixel dimensions stay
                                       ' unchanged.
                                       resizedImage.SetResolution(newResolution, newResolution) ' 设置新的分辨率
                                   End If
                               Else
                                   resizedImage.SetResolution(originalImage.HorizontalResolution, originalImage.VerticalResolution)
                               End If

                               ' This first Graphics only draws the scaled picture and is disposed
                               ' before the metadata and watermark steps, which open their own.
                               Using canvas As Graphics = Graphics.FromImage(resizedImage)
                                   ' HighQualityBicubic gives smoother downscaling at the cost of
                                   ' speed.
                                   canvas.InterpolationMode = InterpolationMode.HighQualityBicubic
                                   ' For a fixed size the image is stretched to fit, so 4000x3000 at
                                   ' 1000 becomes 1000x1000 without keeping the aspect ratio.
                                   canvas.DrawImage(originalImage, 0, 0, resizedWidth, resizedHeight)
                               End Using

                               ' CheckBox1 checked drops metadata. Items are copied one by one, so a
                               ' single rejected item does not lose the rest.
                               If Not CheckBox1.Checked Then
                                   ' 保留原始元数据
                                   For Each propItem In originalImage.PropertyItems
                                       Try
                                           ' Each item is copied with its original id, type and
                                           ' value, so any tag describing the source's pixel size
                                           ' still carries the pre-resize numbers.
                                           resizedImage.SetPropertyItem(propItem)
                                       Catch ex As Exception
                                           ' 无法复制的元数据项跳过
                                       End Try
                                   Next
                               End If
                               ' 添加水印
                               If CheckBox4.Checked OrElse CheckBox5.Checked OrElse CheckBox11.Checked Then
                                   ' With only the image watermark checked, the text stays empty and
                                   ' the text steps draw nothing visible.
                                   Dim watermarkText As String = String.Empty
                                   ' One ComboBox1 text chooses the position for both the text and
                                   ' the picture watermark, and it is compared below as exact
                                   ' Chinese strings.
                                   Dim watermarkPosition As String = ComboBox1.Text
                                   ' ToHtml keeps only RGB or a colour name, so after FromHtml
                                   ' rebuilds it the text brush is fully opaque whatever alpha
                                   ' Label33 holds.
                                   Dim watermarkColor As String = ColorTranslator.ToHtml(Label33.BackColor)
                                   ' CheckBox4 takes TextBox6 as-is, so an empty box gives an
                                   ' empty string and no visible text.
                                   If CheckBox4.Checked Then
                                       watermarkText = TextBox6.Text
                                   End If
                                   ' When both text and date are checked, the date replaces the text.
                                   If CheckBox5.Checked Then
                                       ' 获取照片的拍摄时间
                                       Dim creationTime As String = ""
                                       ' Tracks whether DateTimeOriginal was found; a reader
                                       ' exception leaves it False, which triggers the file-date
                                       ' fallback below.
                                       Dim exifReadSuccess As Boolean = False
                                       Try
                                           ' The EXIF date is read from the file on disk rather
                                           ' than from originalImage's property items, so it still
                                           ' works when CheckBox1 drops metadata from the output.
                                           Using reader As New ExifReader(imagePath)
                                               Dim dateTaken As DateTime

                                               ' The watermark uses DateTimeOriginal when present. A
                                               ' missing tag or a read error falls back to the file's
                                               ' creation time below.
                                               If reader.GetTagValue(Of DateTime)(ExifTags.DateTimeOriginal, dateTaken) Then
                                                   exifReadSuccess = True
                                                   ' 提取拍摄时间的信息，并根据 ComboBox4 的选择格式化日期
                                                   Select Case ComboBox4.SelectedIndex
                                                       Case 0
                                                           creationTime = dateTaken.ToString("yyyy年M月d日 HH:mm:ss")
                                                       Case 1
                                                           creationTime = dateTaken.ToString("yyyy年M月d日")
                                                       Case 2
                                                           ' In custom format strings "/" and ":" are culture
                                                           ' separators, so the output follows the current
                                                           ' culture; "." and the Chinese characters are
                                                           ' literal. Cases 4 to 6 always add the weekday in
                                                           ' zh-CN, whatever the current culture.
                                                           creationTime = dateTaken.ToString("yyyy.M.d HH:mm:ss")
                                                       Case 3
                                                           creationTime = dateTaken.ToString("yyyy/M/d HH:mm:ss")
                                                       Case 4
                                                           creationTime = dateTaken.ToString("yyyy年M月d日 ") & dateTaken.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                                       Case 5
                                                           creationTime = dateTaken.ToString("yyyy/M/d ") & dateTaken.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                                       Case 6
                                                           creationTime = dateTaken.ToString("yyyy.M.d ") & dateTaken.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                                       Case 7
                                                           ' Case 7 gives a compact eight-digit date with no
                                                           ' separators and no time.
                                                           creationTime = dateTaken.ToString("yyyyMMdd")
                                                       Case Else
                                                           creationTime = dateTaken.ToString("yyyy年M月d日 HH:mm:ss")
                                                   End Select
                                               End If
                                           End Using
                                       Catch ex As Exception
                                           ' EXIF 读取失败或元数据不存在，可能文件类型不支持或EXIF数据丢失
                                       End Try
                                       ' 如果没有EXIF数据，回退到文件创建时间
                                       If Not exifReadSuccess Then
                                           Dim info As New FileInfo(imagePath)
                                           ' CreationTime is the local file-system creation time,
                                           ' so for a copied file it is when the copy was made
                                           ' rather than when the photo was taken.
                                           Dim ctime As DateTime = info.CreationTime
                                           ' 格式化文件创建时间
                                           Select Case ComboBox4.SelectedIndex
                                               Case 0
                                                   creationTime = ctime.ToString("yyyy年M月d日 HH:mm:ss")
                                               Case 1
                                                   creationTime = ctime.ToString("yyyy年M月d日")
                                               Case 2
                                                   creationTime = ctime.ToString("yyyy.M.d HH:mm:ss")
                                               Case 3
                                                   creationTime = ctime.ToString("yyyy/M/d HH:mm:ss")
                                               Case 4
                                                   creationTime = ctime.ToString("yyyy年M月d日 ") & ctime.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                               Case 5
                                                   creationTime = ctime.ToString("yyyy/M/d ") & ctime.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                               Case 6
                                                   creationTime = ctime.ToString("yyyy.M.d ") & ctime.ToString("dddd", Globalization.CultureInfo.CreateSpecificCulture("zh-CN"))
                                               Case 7
                                                   creationTime = ctime.ToString("yyyyMMdd")
                                               Case Else
                                                   creationTime = ctime.ToString("yyyy年M月d日 HH:mm:ss")
                                           End Select

                                       End If
                                       ' 将格式化的拍摄时间作为水印文本
                                       watermarkText = creationTime
                                   End If
                                   ' 获取大小设置
                                   Dim sizePercentage As Decimal = NumericUpDown3.Value

                                   ' 将百分比转换为比例值
                                   Dim sizeScale As Single = CSng(sizePercentage / 100)
                                   ' 计算字体大小
                                   Dim fontSize As Single = Math.Min(resizedWidth, resizedHeight) * sizeScale

                                   ' The font size derived above is a share of the shorter side: a
                                   ' 4000x3000 output at 5% gives 3000 x 0.05 = 150 px. The family
                                   ' name is ComboBox3's text, the value Load restores from the
                                   ' Font key in config.ini.
                                   Dim fontName As String = ComboBox3.Text
                                   ' CheckBox7 toggles bold only; italic and the other styles are
                                   ' never applied.
                                   Dim watermarkFontStyle As FontStyle = If(CheckBox7.Checked, FontStyle.Bold, FontStyle.Regular)
                                   ' libgdiplus draws text with pango, which is not safe on several threads at once, so
                                   ' the parallel path draws one watermark at a time.
                                   semaphoreSlim.Wait()
                                   ' Every step from font creation to the last draw sits inside
                                   ' this Try, so the Finally releases the semaphore even when
                                   ' drawing throws; without it, the other workers would wait
                                   ' forever after one failure.
                                   Try
                                       ' GraphicsUnit.Pixel keeps the size in image pixels, independent of
                                       ' the resolution set above.
                                       Dim fontTool As New Font(fontName, fontSize, watermarkFontStyle, GraphicsUnit.Pixel)
                                       ' Rebuilds the colour from the HTML string captured earlier
                                       ' from Label33.
                                       Dim textBrush As New SolidBrush(ColorTranslator.FromHtml(watermarkColor))

                                       ' A second Graphics on the same bitmap, opened after the
                                       ' metadata copy, draws the outline, the text and the
                                       ' picture watermark in that order, so later layers cover
                                       ' earlier ones.
                                       Using canvas As Graphics = Graphics.FromImage(resizedImage)
                                           ' 设置文本渲染设置
                                           canvas.SmoothingMode = SmoothingMode.AntiAlias
                                           ' 测量水印文本的尺寸
                                           Dim textSize As SizeF = canvas.MeasureString(watermarkText, fontTool)


                                           ' 计算水印的位置
                                           Dim horizontalMargin As Single = CSng(NumericUpDown1.Value / 100)
                                           ' NumericUpDown2 is taken the same way but measured
                                           ' against the height.
                                           Dim verticalMargin As Single = CSng(NumericUpDown2.Value / 100)
                                           ' Margins are percentages of each side: a 1000 px width at 2%
                                           ' gives 20 px.
                                           Dim leftMargin As Integer = CInt(resizedWidth * horizontalMargin)
                                           ' Despite its name, this value is also the top inset
                                           ' for the upper positions: a height of 800 at 2% puts
                                           ' the text 16 px from whichever edge applies.
                                           Dim bottomMargin As Integer = CInt(resizedHeight * verticalMargin)
                                           Dim x As Integer
                                           Dim y As Integer
                                           ' x and y are the top-left corner of the measured text
                                           ' box. For 右下角 with width 1000, text 200 wide and a
                                           ' margin of 20, x = 1000 - 200 - 20 = 780, so the
                                           ' text's right edge sits 20 px inside the image.
                                           Select Case watermarkPosition
                                               Case "右下角"
                                                   x = resizedWidth - CInt(textSize.Width) - leftMargin
                                                   y = resizedHeight - CInt(textSize.Height) - bottomMargin
                                               Case "左上角"
                                                   ' For the left and top positions the margins are
                                                   ' used directly as offsets from the edges.
                                                   x = leftMargin
                                                   y = bottomMargin
                                               Case "左下角"
                                                   x = leftMargin
                                                   y = resizedHeight - CInt(textSize.Height) - bottomMargin
                                               Case "右上角"
                                                   x = resizedWidth - CInt(textSize.Width) - leftMargin
                                                   y = bottomMargin
                                               Case "中间"
                                                   ' For centred positions the margins shift the text
                                                   ' right and down rather than insetting it. Width 1000,
                                                   ' text 200 and margin 20 give x = 420.
                                                   x = CInt((resizedWidth - CInt(textSize.Width)) / 2 + leftMargin)
                                                   y = CInt((resizedHeight - CInt(textSize.Height)) / 2 + bottomMargin)
                                               Case "中上"
                                                   x = CInt((resizedWidth - CInt(textSize.Width)) / 2 + leftMargin)
                                                   y = bottomMargin
                                               Case "中下"
                                                   x = CInt((resizedWidth - CInt(textSize.Width)) / 2 + leftMargin)
                                                   y = resizedHeight - CInt(textSize.Height) - bottomMargin
                                               ' An unrecognised position places the text at the top-left
                                               ' corner.
                                               Case Else
                                                   x = 0
                                                   y = 0
                                           End Select


                                           ' CheckBox6 adds an outline that is drawn before the
                                           ' main text, so the main text lands on top of it.
                                           If CheckBox6.Checked Then
                                               ' NumericUpDown4 is a percentage of the font size: a
                                               ' 150 px font at 2.00 gives an outlineSize of 3.
                                               Dim outlineWidth As Single = CSng(NumericUpDown4.Value / 100)
                                               Dim outlineSize = fontSize * outlineWidth
                                               ' 255 / 2 is 127.5, converted to alpha 128, so the outline
                                               ' is half-transparent black.
                                               Dim outlineBrush As New SolidBrush(Color.FromArgb(255 / 2, Color.Black))

                                               ' The outline is offset down and to the right by 3% of the
                                               ' font size: 150 px gives CInt(4.5) = 4, because CInt
                                               ' rounds halves to even.
                                               Dim outlineOffset = CInt(fontSize * 0.03) ' 根据字体大小动态调整描边偏移量
                                               ' 在水印文本周围绘制描边
                                               For i As Integer = -outlineSize To outlineSize
                                                   For j As Integer = -outlineSize To outlineSize
                                                       ' Keeps only the offsets inside a disc of radius
                                                       ' outlineSize. With outlineSize 2, that is the
                                                       ' centre plus four offsets at distance 1, four
                                                       ' diagonals and four at distance 2, so the string is
                                                       ' drawn 13 times; the cost grows with the square of
                                                       ' the radius.
                                                       If i * i + j * j <= outlineSize * outlineSize Then
                                                           ' Every copy uses the half-transparent brush, so
                                                           ' where the copies overlap near the glyphs the black
                                                           ' builds up towards opaque.
                                                           canvas.DrawString(watermarkText, fontTool, outlineBrush, x + outlineOffset + i, y + outlineOffset + j)
                                                       End If
                                                   Next
                                               Next
                                               ' The outline brush is released as soon as the loop
                                               ' finishes, before the main text is drawn.
                                               outlineBrush.Dispose()

                                           End If
                                           '绘制水印
                                           canvas.DrawString(watermarkText, fontTool, textBrush, x, y)

                                           ' 添加图片水印
                                           If CheckBox11.Checked Then
                                               ' The path comes from TextBox7; if no file exists
                                               ' there, the picture watermark is skipped while the
                                               ' text layers still apply.
                                               Dim watermarkImagePath As String = TextBox7.Text ' 水印图片路径

                                               If IO.File.Exists(watermarkImagePath) Then
                                                   ' The watermark file is reloaded from disk for every
                                                   ' image. DrawImage with only a point scales by the
                                                   ' ratio of the watermark's DPI to the canvas's DPI,
                                                   ' so its drawn size can differ from its pixel size.
                                                   Dim watermarkImage As Image = Image.FromFile(watermarkImagePath)
                                                   ' 获取边距设置
                                                   Dim horizontalPercentage As Decimal = NumericUpDown1.Value
                                                   Dim verticalPercentage As Decimal = NumericUpDown2.Value

                                                   ' 将百分比转换为比例值
                                                   Dim horizontalScale As Single = CSng(horizontalPercentage / 100)
                                                   Dim verticalScale As Single = CSng(verticalPercentage / 100)
                                                   ' 计算边距
                                                   Dim watermarkMarginX As Integer = CInt(resizedWidth * horizontalScale)
                                                   Dim watermarkMarginY As Integer = CInt(resizedHeight * verticalScale)

                                                   ' 计算水印的位置
                                                   Dim watermarkX As Integer
                                                   Dim watermarkY As Integer

                                                   ' 根据水印位置确定水印的位置
                                                   Select Case ComboBox1.Text
                                                       Case "右下角" ' Right Bottom
                                                           watermarkX = resizedWidth - watermarkImage.Width * 2 - watermarkMarginX
                                                           watermarkY = resizedHeight - watermarkImage.Height * 2 - watermarkMarginY
                                                       Case "左上角" ' Left Top
                                                           watermarkX = watermarkMarginX
                                                           watermarkY = watermarkMarginY
                                                       Case "左下角" ' Left Bottom
                                                           watermarkX = watermarkMarginX
                                                           watermarkY = resizedHeight - watermarkImage.Height * 2 - watermarkMarginY
                                                       Case "右上角" ' Right Top
                                                           watermarkX = resizedWidth - watermarkImage.Width * 2 - watermarkMarginX
                                                           watermarkY = watermarkMarginY
                                                       Case "中间" ' Center
                                                           ' With the same numbers, 中间 gives x = (1000 - 100) /
                                                           ' 2 + 20 = 470, so the margin shifts the picture
                                                           ' rather than insetting it.
                                                           watermarkX = CInt((resizedWidth - watermarkImage.Width) / 2 + watermarkMarginX)
                                                           watermarkY = CInt((resizedHeight - watermarkImage.Height) / 2 + watermarkMarginY)
                                                       Case "中上" ' Top Centre
                                                           watermarkX = CInt((resizedWidth - watermarkImage.Width) / 2 + watermarkMarginX)
                                                           watermarkY = watermarkMarginY
                                                       Case "中下" ' Bottom Centre
                                                           watermarkX = CInt((resizedWidth - watermarkImage.Width) / 2 + watermarkMarginX)
                                                           watermarkY = resizedHeight - watermarkImage.Height * 2 - watermarkMarginY
                                                       ' As with the text, an unknown position places the
                                                       ' picture at the top-left corner.
                                                       Case Else
                                                           watermarkX = 0
                                                           watermarkY = 0
                                                   End Select

                                                   ' 绘制图片水印
                                                   canvas.DrawImage(watermarkImage, watermarkX, watermarkY)

                                                   ' Disposing releases the file handle that
                                                   ' Image.FromFile holds, so the watermark file is not
                                                   ' left locked once this image has been drawn.
                                                   watermarkImage.Dispose() ' 释放水印图片资源
                                               End If
                                           End If

                                       End Using
                                       ' The font and brush are disposed only after the Graphics
                                       ' that used them has been closed.
                                       fontTool.Dispose()
                                       textBrush.Dispose()
                                   Finally
                                       ' Pairs with the Wait above, so only one watermark is being
                                       ' drawn at any moment.
                                       semaphoreSlim.Release()
                                   End Try
                               End If


                               Dim outputFileName As String
                               ' Only CheckBox8 is tested here, so any other state, including
                               ' CheckBox9 (which Load restores from the same FileName key), adds
                               ' the suffix. With CheckBox8 checked and the output folder equal to
                               ' the source folder, the target can be the still-open source file
                               ' itself, and Save then throws into the caller's error handling.
                               If CheckBox8.Checked Then
                                   outputFileName = Path.GetFileNameWithoutExtension(imagePath)
                               Else
                                   ' The time suffix to milliseconds keeps repeated runs from
                                   ' overwriting earlier output.
                                   outputFileName = Path.GetFileNameWithoutExtension(imagePath) & $"_{DateTime.Now.ToString("HHmmssfff")}_valmevik" ' 添加时间戳
                               End If
                               Dim outputFilePath As String
                               ' A Nothing format means the source format is kept: the extension
                               ' comes from the source path and the encoder from RawFormat, so a
                               ' JPEG source is saved as JPEG.
                               If selectedFormat Is Nothing Then
                                   ' For example, base name photo from photo.png becomes
                                   ' photo.png, or photo_143005123_valmevik.png with the suffix,
                                   ' inside outputDirectory.
                                   outputFilePath = Path.Combine(outputDirectory, $"{outputFileName}{Path.GetExtension(imagePath)}")
                               Else
                                   ' The extension from SetSaveFormat is appended as-is, so it must
                                   ' include its own leading dot.
                                   outputFilePath = Path.Combine(outputDirectory, $"{outputFileName}{outputFormat}")
                               End If

                               ' originalImage is disposed only after this line because RawFormat is
                               ' read from it here.
                               resizedImage.Save(outputFilePath, If(selectedFormat Is Nothing, originalImage.RawFormat, selectedFormat))
                           Finally
                               ' The Finally runs on both success and failure, so the source file
                               ' is unlocked either way before the next image in the batch is
                               ' opened.
                               originalImage.Dispose()
                               ' ?. is needed because an exception thrown before or inside the
                               ' Bitmap constructor leaves resizedImage as Nothing.
                               resizedImage?.Dispose()
                           End Try
                       End Sub)
    End Function

End Class
