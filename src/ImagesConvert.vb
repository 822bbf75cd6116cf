' Collects image files into a four-column list and batch-converts them to a chosen format with
' Magick.NET, rendering .txt files into images with GDI+. Files arrive by file dialog, folder scan
' or drag-and-drop: background tasks build the rows and the UI thread adds them. Each row keeps
' its full path in Tag and its status text in column 3, which the closing check, the convert
' button and the open-folder command all read. Conversion takes a snapshot of the rows and
' options, runs them through Parallel.ForEach, and sends status and progress back with Invoke.
' RoundedButton3's caption, the shared CancellationTokenSource and isFormClosing coordinate the
' run with the closing handler, and a single reused preview window shows a decoded image or
' rendered text with metadata read by MetadataExtractor.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports ImageMagick
Imports ImageMagick.Drawing
Imports MetadataExtractor
Imports Sunny.UI

Public Class ImagesConvert
    ''' <summary>
    ''' Client size recorded in Load. Resize divides the current client size by these values to get
    ''' its scale factors.
    ''' </summary>
    Private OriginalWidth As Integer
    Private OriginalHeight As Integer
    ''' <summary>
    ''' Size, location and font size of each direct child control, captured once in Load. Resize
    ''' always scales from these originals rather than from current values, so repeated resizing
    ''' does not pile up rounding drift.
    ''' </summary>
    Private OriginalControlSizes As New Dictionary(Of Control, Size)()
    Private OriginalControlLocations As New Dictionary(Of Control, Point)()
    Private OriginalFontSizes As New Dictionary(Of Control, Single)()
    ''' <summary>
    ''' One tooltip shared by the list's overflow hover text and Label11's hint.
    ''' </summary>
    Private toolTip As New ToolTip()
    ''' <summary>
    ''' Created anew for each conversion run in RoundedButton3_Click. The closing handler cancels
    ''' whichever source is current when the user confirms exit during a run.
    ''' </summary>
    Private cancellationTokenSource As CancellationTokenSource
    ''' <summary>
    ''' Set once the user confirms closing during a conversion. Workers and the completion code
    ''' check it before touching controls, so nothing is sent to a form that is closing.
    ''' </summary>
    Private isFormClosing As Boolean = False
    ''' <summary>
    ''' Single preview window, reused by ViewImage_Click for as long as it is not disposed.
    ''' </summary>
    Private viewForm As viewForm

    ''' <summary>
    ''' Minimal INI lookup. It finds '[section]', takes the text up to the next '[' anywhere after
    ''' it, splits that text on Environment.NewLine, and returns the trimmed text after the first
    ''' '=' of the first line whose trimmed form starts with 'key='. Any missing piece or exception
    ''' gives an empty string, so callers treat empty as absent. Example: the line 'url=a=b' returns
    ''' 'a=b', because the split keeps at most two parts.
    ''' </summary>
    Private Function GetIniValue(iniContent As String, section As String, key As String) As String
        Try
            Dim sectionStart As Integer = iniContent.IndexOf("[" & section & "]")
            If sectionStart = -1 Then Return String.Empty

            ' Searching from sectionStart + 1 skips this section's own '['. When no later section
            ' follows, the rest of the text belongs to this one.
            Dim sectionEnd As Integer = iniContent.IndexOf("[", sectionStart + 1)
            If sectionEnd = -1 Then sectionEnd = iniContent.Length

            Dim sectionContent As String = iniContent.Substring(sectionStart, sectionEnd - sectionStart)

            Dim lines As String() = sectionContent.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
            ' The match is a prefix test on 'key=', so a key written with a space before '=' is
            ' not found. Because the trimmed line must start with the key, the line 'imagesurl='
            ' never matches the key 'url'.
            Dim line As String = lines.FirstOrDefault(Function(l) l.Trim().StartsWith(key & "="))
            If String.IsNullOrEmpty(line) Then Return String.Empty

            Return line.Split(New Char() {"="c}, 2)(1).Trim()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row. The handler is attached with AddHandler in Load rather than
    ''' through a Handles clause. Marking the event handled keeps the keystroke from also reaching
    ''' the control's default handling.
    ''' </summary>
    Private Sub listViewFiles_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.A Then

            For Each item As ListViewItem In listViewFiles.Items
                item.Selected = True
            Next

            listViewFiles.Focus()


            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Splits the list's client width 55/15/10/20 percent across the name, size, format and status
    ''' columns. It returns early until all four columns exist, and while the width is zero, as
    ''' during early layout or when the window is minimized.
    ''' </summary>
    Private Sub AdjustListViewColumns()
        If listViewFiles.Columns.Count < 4 Then
            Return
        End If
        Dim totalWidth As Integer = listViewFiles.ClientSize.Width

        If totalWidth <= 0 Then
            Return
        End If

        Dim fileNameWidth As Integer = CInt(totalWidth * 0.55)
        Dim sizeWidth As Integer = CInt(totalWidth * 0.15)
        Dim formatWidth As Integer = CInt(totalWidth * 0.1)
        Dim statusWidth As Integer = CInt(totalWidth * 0.2)


        ' CInt rounds each share on its own, so the parts can add up to more than the width.
        ' Example: a width of 18 gives 10, 3, 2 and 4, which total 19. Scaling each by 18/19 gives
        ' 9, 3, 2 and 4, which fits.
        Dim sumWidth As Integer = fileNameWidth + sizeWidth + formatWidth + statusWidth
        If sumWidth > totalWidth Then
            Dim scaleFactor As Double = totalWidth / sumWidth
            fileNameWidth = CInt(fileNameWidth * scaleFactor)
            sizeWidth = CInt(sizeWidth * scaleFactor)
            formatWidth = CInt(formatWidth * scaleFactor)
            statusWidth = CInt(statusWidth * scaleFactor)
        End If

        listViewFiles.Columns(0).Width = fileNameWidth
        listViewFiles.Columns(1).Width = sizeWidth
        listViewFiles.Columns(2).Width = formatWidth
        listViewFiles.Columns(3).Width = statusWidth
    End Sub

    ''' <summary>
    ''' Creates the four columns with zero width; AdjustListViewColumns sizes them afterwards.
    ''' Column order matters, because index 3 is the status text that StartUI, the closing handler
    ''' and the conversion code read and write.
    ''' </summary>
    Private Sub InitializeListViewColumns()
        listViewFiles.Columns.Clear()
        listViewFiles.Columns.Add("待处理图片", 0)
        listViewFiles.Columns.Add("图片大小", 0)
        listViewFiles.Columns.Add("格式", 0)
        listViewFiles.Columns.Add("状态", 0)
    End Sub

    ''' <summary>
    ''' Owner-draws each header with a vertical orange gradient, a bold white caption one point
    ''' smaller than the list font, and a light gray border. Load sets the list font to 12 point, so
    ''' headers normally draw at 11 point.
    ''' </summary>
    Private Sub listViewFiles_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles listViewFiles.DrawColumnHeader
        ' 渐变的起始颜色和结束颜色
        Dim startColor As Color = Color.OrangeRed
        Dim endColor As Color = Color.FromArgb(255, 121, 78)

        ' 创建渐变画笔（垂直方向，即从上到下的渐变）
        Using brush As New LinearGradientBrush(e.Bounds, startColor, endColor, LinearGradientMode.Vertical)
            ' 使用渐变画笔填充表头的背景
            e.Graphics.FillRectangle(brush, e.Bounds)
        End Using

        ' 获取父控件（ListView）的当前字体大小
        Dim size As Single = Me.listViewFiles.Font.Size

        ' 使用当前控件字体大小创建稍微小一号的字体（例如，递减 1）
        Using font As New Font("微软雅黑", size - 1, FontStyle.Bold)
            ' 计算文本位置并绘制文本
            TextRenderer.DrawText(e.Graphics, e.Header.Text, font, e.Bounds, Color.White, TextFormatFlags.VerticalCenter)
        End Using

        ' 绘制分隔线
        e.Graphics.DrawRectangle(Pens.LightGray, e.Bounds)

        ' 不进行默认的绘制操作
        e.DrawDefault = False
    End Sub


    ''' <summary>
    ''' Draws every cell with a regular-weight font at the cell's own size, and fills selected rows
    ''' with light blue first. The font is created on each call and disposed right after drawing.
    ''' </summary>
    Private Sub listViewFiles_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles listViewFiles.DrawSubItem
        ' 创建一个新的字体，使用原字体的大小，不使用加粗
        Dim font As New Font("微软雅黑", e.SubItem.Font.Size, FontStyle.Regular)

        ' 绘制选中项的背景
        If e.Item.Selected Then
            e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)
        End If

        ' 使用 TextRenderer 绘制文本，确保可以实时更新并使用设置的字体
        TextRenderer.DrawText(e.Graphics, e.SubItem.Text, font, e.Bounds, e.SubItem.ForeColor, TextFormatFlags.VerticalCenter)
        font.Dispose()

        ' 防止默认绘制
        e.DrawDefault = False
    End Sub
    ''' <summary>
    ''' The subitem whose text last triggered the hover tooltip. Moving to a different cell hides
    ''' the old tip first.
    ''' </summary>
    Private lastSubItem As ListViewItem.ListViewSubItem = Nothing
    ''' <summary>
    ''' Shows the full text of a cell only when that text, measured in the list font, is wider than
    ''' the cell. Show is called when the tooltip is inactive or when the text assigned to the list
    ''' differs from the cell text. Moving off all rows hides the tip and resets lastSubItem.
    ''' </summary>
    Private Sub listViewFiles_MouseMove(sender As Object, e As MouseEventArgs) Handles listViewFiles.MouseMove
        Dim hitTestInfo As ListViewHitTestInfo = listViewFiles.HitTest(e.Location)


        If hitTestInfo.Item IsNot Nothing Then
            Dim listViewItem As ListViewItem = hitTestInfo.Item
            ' 使用 ListViewItem 的 GetSubItemAt 方法获取子项
            Dim subItem As ListViewItem.ListViewSubItem = listViewItem.GetSubItemAt(e.X, e.Y)

            ' 如果子项与上一个不一样，隐藏旧的提示框
            If lastSubItem IsNot subItem Then
                toolTip.Hide(listViewFiles)  ' 隐藏之前的 ToolTip
            End If

            If subItem IsNot Nothing Then
                ' 检查文本长度是否超出子项宽度
                Dim text As String = subItem.Text
                ' Example: a name 300 pixels wide in a 250-pixel column gets the tip at the cell's
                ' bottom-left corner. A name that fits shows nothing.
                If TextRenderer.MeasureText(text, listViewFiles.Font).Width > subItem.Bounds.Width Then
                    ' 显示 ToolTip 并指定位置
                    If (Not toolTip.Active) OrElse (toolTip.GetToolTip(listViewFiles) <> text) Then
                        toolTip.Show(text, listViewFiles, subItem.Bounds.Left, subItem.Bounds.Bottom)
                    End If
                End If

                ' 更新最后显示的子项
                lastSubItem = subItem
            End If
        Else
            ' 隐藏 ToolTip 如果没有子项
            toolTip.Hide(listViewFiles)
            lastSubItem = Nothing
        End If
    End Sub
    ''' <summary>
    ''' The hint is set on enter and cleared on leave, so the shared tooltip shows it only while the
    ''' pointer is over Label11.
    ''' </summary>
    Private Sub Label11_MouseEnter(sender As Object, e As EventArgs) Handles Label11.MouseEnter
        toolTip.SetToolTip(Label11, "点击查看释义")
    End Sub

    Private Sub Label11_MouseLeave(sender As Object, e As EventArgs) Handles Label11.MouseLeave
        toolTip.SetToolTip(Label11, String.Empty)
    End Sub

    ''' <summary>
    ''' Accepts only file-system drops, shown with the copy cursor. Anything else is refused before
    ''' DragDrop runs.
    ''' </summary>
    Private Sub listViewFiles_DragEnter(sender As Object, e As DragEventArgs) Handles listViewFiles.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' DoubleBuffered is protected on Control, so it is set through reflection; this cuts flicker
    ''' when the owner-drawn list repaints. If the property is not found, nothing changes.
    ''' </summary>
    Private Sub SetDoubleBuffered(control As Control)
        ' 使用反射来设置 DoubleBuffered 为 True
        Dim prop = control.GetType().GetProperty("DoubleBuffered",
                                                 System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        If prop IsNot Nothing Then
            prop.SetValue(control, True, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Adds dropped files and, recursively, the supported files inside dropped folders. The set of
    ''' existing paths is built from row Tags before the background task starts, and the task sends
    ''' every control change through Invoke. The add buttons and further drops stay disabled until
    ''' the items are added or the nothing-found message is shown.
    ''' </summary>
    Private Sub listViewFiles_DragDrop(sender As Object, e As DragEventArgs) Handles listViewFiles.DragDrop
        ' FileDrop data is an array of full paths that can mix files and folders. The duplicate
        ' set compares without case, so 'A.JPG' and 'a.jpg' in the same folder count as one file.
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        UiLabel2.Visible = True
        AddFilesDisableBT()
        ' 使用 HashSet 提高查找效率
        Dim existingFilePaths As New HashSet(Of String)(listViewFiles.Items.Cast(Of ListViewItem)().Select(Function(item) item.Tag.ToString()), StringComparer.OrdinalIgnoreCase)

        System.Threading.Tasks.Task.Run(Sub()
                                            Dim fileInfos As New List(Of ListViewItem)()
                                            Dim duplicateFiles As New List(Of String)()

                                            For Each filePath In files
                                                Try
                                                    ' The Directory attribute tells folders from files.
                                                    ' GetAttributes throws for a path that no longer
                                                    ' exists; the generic catch reports that path, and
                                                    ' the loop moves on to the next one.
                                                    If (System.IO.File.GetAttributes(filePath) And FileAttributes.Directory) = FileAttributes.Directory Then
                                                        ' 拖入的是文件夹，添加其中所有支持的图片
                                                        Dim folderFiles As String() = System.IO.Directory.GetFiles(filePath, "*.*", SearchOption.AllDirectories)
                                                        For Each subFilePath In folderFiles
                                                            If IsSupportedFileFormat(subFilePath) Then
                                                                Dim folderItem As ListViewItem = AddFileToListView(subFilePath, existingFilePaths, duplicateFiles)
                                                                If folderItem IsNot Nothing Then fileInfos.Add(folderItem)
                                                            End If
                                                        Next
                                                    ElseIf IsSupportedFileFormat(filePath) Then
                                                        Dim fileItem As ListViewItem = AddFileToListView(filePath, existingFilePaths, duplicateFiles)
                                                        If fileItem IsNot Nothing Then fileInfos.Add(fileItem)
                                                    End If
                                                Catch ex As UnauthorizedAccessException
                                                    ' Errors raised on the worker are shown through
                                                    ' Invoke, so the dialog opens on the UI thread while
                                                    ' the loop goes on with the next path.
                                                    listViewFiles.Invoke(Sub() ShowErrorMessage(String.Format("无法访问文件或文件夹: {0}. 错误信息: {1}", filePath, ex.Message)))
                                                Catch ex As Exception
                                                    listViewFiles.Invoke(Sub() ShowErrorMessage(String.Format("处理文件时发生错误: {0}. 错误信息: {1}", filePath, ex.Message)))
                                                End Try
                                            Next

                                            ' Rows are added in one batch between BeginUpdate and
                                            ' EndUpdate, so the list repaints once. Columns are
                                            ' recreated if something cleared them, and the last
                                            ' row is scrolled into view.
                                            If fileInfos.Count > 0 Then
                                                listViewFiles.Invoke(Sub()
                                                                         listViewFiles.BeginUpdate()
                                                                         If listViewFiles.Columns.Count = 0 Then
                                                                             InitializeListViewColumns()
                                                                         End If
                                                                         listViewFiles.Items.AddRange(fileInfos.ToArray())
                                                                         listViewFiles.EndUpdate()
                                                                         ' EnsureVisible needs at least one row, which holds
                                                                         ' here because fileInfos was not empty.
                                                                         listViewFiles.EnsureVisible(listViewFiles.Items.Count - 1)
                                                                         AddFilesEnableBT()
                                                                         AdjustListViewColumns()
                                                                     End Sub)
                                            Else
                                                listViewFiles.Invoke(Sub()
                                                                         ShowInfoMessage("未找到任何支持的图片文件")
                                                                         AddFilesEnableBT()
                                                                     End Sub)
                                            End If

                                            ' The loading label is hidden on both paths. The
                                            ' duplicate-count message comes afterwards, so its
                                            ' text replaces the nothing-found text when both
                                            ' apply.
                                            listViewFiles.Invoke(Sub() UiLabel2.Visible = False)
                                            If duplicateFiles.Count > 0 Then
                                                listViewFiles.Invoke(Sub()
                                                                         ShowInfoMessage(String.Format("已忽略 {0} 个已添加的文件。", duplicateFiles.Count))
                                                                     End Sub)
                                            End If
                                        End Sub)
    End Sub
    ''' <summary>
    ''' Turns one path into a four-cell row: name, size text, extension and pending status. A path
    ''' already in existingFilePaths is recorded in duplicateFiles and yields Nothing. A new path is
    ''' added to the set first, so the same file reached twice in one drop, for example directly and
    ''' through its parent folder, becomes only one row. Errors show a message and also yield
    ''' Nothing, so callers add only results that are not Nothing.
    ''' </summary>
    Private Function AddFileToListView(ByVal filePath As String, ByVal existingFilePaths As HashSet(Of String), ByVal duplicateFiles As List(Of String)) As ListViewItem
        Try
            Dim fileName As String = System.IO.Path.GetFileName(filePath)

            If existingFilePaths.Contains(filePath) Then
                ' 线程安全地将文件路径对象添加到集合中
                SyncLock duplicateFiles
                    duplicateFiles.Add(filePath)
                End SyncLock
                Return Nothing
            Else
                ' 线程安全地将文件路径添加到集合中
                SyncLock existingFilePaths
                    existingFilePaths.Add(filePath)
                End SyncLock


                Dim item As New ListViewItem(fileName)
                Dim fileSizeDisplay As String = GetFileSizeDisplay(filePath)

                item.SubItems.Add(fileSizeDisplay)
                ' The extension is stored with its dot and in its original case, for example
                ' '.PNG'.
                item.SubItems.Add(System.IO.Path.GetExtension(filePath))
                item.SubItems.Add("待处理") ' 初始状态
                ' Tag carries the full path. Conversion, preview and both open-folder commands
                ' read the file from here, not from the displayed name.
                item.Tag = filePath
                Return item
            End If
        Catch ex As UnauthorizedAccessException
            ShowErrorMessage(String.Format("无法访问文件: {0}. 错误信息: {1}", filePath, ex.Message))
            Return Nothing
        Catch ex As Exception
            ShowErrorMessage(String.Format("添加文件时发生错误: {0}. 错误信息: {1}", filePath, ex.Message))
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Disables both add buttons, the filter button and dropping while files are being collected or
    ''' converted. AddFilesEnableBT below restores exactly the same four settings.
    ''' </summary>
    Private Sub AddFilesDisableBT()
        RoundedButton1.Enabled = False
        RoundedButton2.Enabled = False
        listViewFiles.AllowDrop = False
        CustomUIButton2.Enabled = False
    End Sub
    Private Sub AddFilesEnableBT()
        RoundedButton1.Enabled = True
        RoundedButton2.Enabled = True
        listViewFiles.AllowDrop = True
        CustomUIButton2.Enabled = True
    End Sub

    ''' <summary>
    ''' Formats the file length with two decimals in the current culture. Lengths of 1048576 bytes
    ''' (1024 x 1024) and above are shown in MB, smaller ones in KB. Example: 1572864 bytes gives
    ''' '1.50MB' and 512 bytes gives '0.50KB'. FileInfo.Length throws for a missing file, and the
    ''' callers' catch blocks handle that.
    ''' </summary>
    Private Function GetFileSizeDisplay(ByVal filePath As String) As String
        Dim fileInfo As New FileInfo(filePath)
        Dim fileSize As Double = fileInfo.Length
        If fileSize >= 1048576 Then
            Return (fileSize / 1048576).ToString("F2") & "MB"
        Else
            Return (fileSize / 1024).ToString("F2") & "KB"
        End If
    End Function

    ''' <summary>
    ''' Matches on the lower-cased extension including its dot, so 'photo.JPG' passes. A name
    ''' without an extension gives an empty string and fails. '.txt' is accepted because conversion
    ''' and preview render text files into images.
    ''' </summary>
    Private Function IsSupportedFileFormat(ByVal filePath As String) As Boolean
        Dim supportedFormats As String() = {".jpg", ".jpeg", ".png", ".gif", ".bmp", ".tiff", ".webp", ".cr2", ".nef", ".arw", ".orf", ".raf", ".rw2", ".ico", ".heic", ".dng", ".svg", ".psd", ".pbm", ".pgm", ".ppm", ".tga", ".jfif", ".crw", ".txt", ".bmp3", ".bmp2", ".bmp3", ".tim", ".wbmp", ".wpg", ".sgi", ".bmp3", ".sfw", ".psb", ".bmp3"}
        Dim ext As String = System.IO.Path.GetExtension(filePath).ToLower()
        Return supportedFormats.Contains(ext)
    End Function

    ''' <summary>
    ''' Shows a short-lived message under the list. A one-shot Windows Forms timer hides the label
    ''' after 3000 ms and then disposes itself. That timer raises Tick on the UI thread, so this
    ''' method is meant to run there, which is why worker code wraps it in Invoke.
    ''' </summary>
    Private Sub ShowInfoMessage(ByVal message As String)
        labelInfo.Text = message
        UpdateLabel6Position()
        labelInfo.Visible = True
        Dim infoTimer As New System.Windows.Forms.Timer()
        AddHandler infoTimer.Tick, Sub(sender As Object, e As EventArgs)
                                       labelInfo.Visible = False
                                       infoTimer.Stop()
                                       infoTimer.Dispose()
                                   End Sub
        infoTimer.Interval = 3000
        infoTimer.Start()
    End Sub

    ''' <summary>
    ''' Centres Label6 horizontally 10 pixels below RoundedButton3, and centres labelInfo just under
    ''' the list. Example: a button at Left 100 with Width 200 has its centre at 200, so an 80-pixel
    ''' label gets Left 160.
    ''' </summary>
    Private Sub UpdateLabel6Position()
        Dim centerXRoundedButton3 As Integer = CInt(RoundedButton3.Left + (RoundedButton3.Width / 2))
        Label6.Left = CInt(centerXRoundedButton3 - (Label6.Width / 2))
        Label6.Top = RoundedButton3.Bottom + 10

        Dim centerXListViewFiles As Integer = CInt(listViewFiles.Left + (listViewFiles.Width / 2))
        labelInfo.Left = CInt(centerXListViewFiles - (labelInfo.Width / 2))
        labelInfo.Top = listViewFiles.Bottom
    End Sub

    ''' <summary>
    ''' Reads a text file for rendering. It first reads the file as UTF-8 with byte order mark
    ''' detection. If the result contains U+FFFD, the character a decoder inserts for invalid bytes,
    ''' it retries with Encoding.Default. If that read also yields U+FFFD or fails, the fixed
    ''' Chinese message is returned instead. An empty file still returns an empty string.
    ''' </summary>
    Public Function DetectAndReadText(ByVal filePath As String) As String
        Dim text As String = String.Empty
        Dim hasBOM As Boolean = False

        ' 检查文件是否有 BOM 标记
        Dim bytes As Byte() = File.ReadAllBytes(filePath)
        If bytes.Length >= 3 AndAlso bytes(0) = &HEF AndAlso bytes(1) = &HBB AndAlso bytes(2) = &HBF Then
            hasBOM = True
        End If

        ' 尝试使用 UTF-8 读取
        Try
            Using reader As New StreamReader(filePath, Encoding.UTF8, True)
                text = reader.ReadToEnd()
                ' Throwing inside the Using lets the catch below skip the early Return and fall
                ' through to the second attempt.
                If text.Contains(ChrW(65533)) Then
                    Throw New Exception("UTF-8 读取失败，包含替代字符。")
                End If
                Return text
            End Using
        Catch ex As Exception
            ' 忽略读取失败，继续尝试其他编码
        End Try

        ' 尝试使用 ANSI 读取
        Try
            ' The third argument still lets a byte order mark override Encoding.Default.
            Using reader As New StreamReader(filePath, Encoding.Default, True)
                text = reader.ReadToEnd()
                If text.Contains(ChrW(65533)) Then
                    Throw New Exception("ANSI 读取失败，包含替代字符。")
                End If
            End Using
        Catch ex As Exception
            ' 如果 ANSI 失败，返回默认提示信息
            text = "无法正确读取文件内容。"
        End Try

        Return text
    End Function
    ''' <summary>
    ''' Decides whether closing may go ahead, using RoundedButton3's caption as the running flag:
    ''' StartUI sets the in-progress text and finalResultUI restores '一键转换'. If the user confirms
    ''' during a run, the run is cancelled and isFormClosing is set; declining sets e.Cancel. When
    ''' idle, pending rows in column 3 bring up a second confirmation. Every path that lets the form
    ''' close restores Form1 if it is minimized.
    ''' </summary>
    Private Sub ImagesConvert_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If RoundedButton3.Text <> "一键转换" Then
            ' 当按钮文本不是 "一键转换" 时，弹出确认窗口
            Dim result As DialogResult = MessageBox.Show("正在转换中，关闭后将停止，是否继续退出？", "提示", MessageBoxButtons.YesNo)

            If result = DialogResult.No Then
                ' 用户选择 "否"，取消关闭窗体
                e.Cancel = True
            Else
                ' 用户选择 "是"，取消所有任务
                If cancellationTokenSource IsNot Nothing Then
                    ' Cancelling makes Parallel.ForEach start no new files and end with
                    ' OperationCanceledException, which RoundedButton3_Click catches. Files
                    ' already being written finish, because workers check the token only at their
                    ' start.
                    cancellationTokenSource.Cancel()
                    cancellationTokenSource.Dispose()
                End If
                If Form1.WindowState = FormWindowState.Minimized Then
                    Form1.WindowState = FormWindowState.Normal
                End If

                ' Set after cancelling, so a worker that finishes now skips its Invoke and the
                ' completion block skips its dialogs.
                isFormClosing = True


            End If
        Else
            ' 检查 listViewFiles 中是否有状态为 "待处理" 的文件
            If listViewFiles.Items.Cast(Of ListViewItem)().Any(Function(item) item.SubItems(3).Text.Equals("待处理", StringComparison.OrdinalIgnoreCase)) Then
                Dim result As DialogResult = MessageBox.Show("列表中有文件未处理，是否关闭？", "提示", MessageBoxButtons.YesNo)

                If result = DialogResult.No Then
                    ' 用户选择 "否"，取消关闭窗体
                    e.Cancel = True
                    Exit Sub
                Else
                    If Form1.WindowState = FormWindowState.Minimized Then
                        Form1.WindowState = FormWindowState.Normal
                    End If
                End If
            Else
                If Form1.WindowState = FormWindowState.Minimized Then
                    Form1.WindowState = FormWindowState.Normal
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to the idle state after a run. It hides and zeroes the progress bar,
    ''' re-enables list editing and the option controls, and restores the button caption that the
    ''' closing handler reads as 'not converting'.
    ''' </summary>
    Private Sub finalResultUI()
        CustomProgressBar1.Visible = False
        deleteMenuItem.Enabled = True
        clearListMenuItem.Enabled = True
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
        ComboBox3.Enabled = True
        RoundedButton3.Enabled = True
        RoundedButton3.Text = "一键转换"
        UpdateLabel6Position()
        CustomProgressBar1.Value = 0
        UiCheckBox1.Enabled = True
    End Sub
    ''' <summary>
    ''' Enters the running state. It marks every row as waiting, shows the progress bar and progress
    ''' label, and locks the options and list editing for the duration of the run. The caption
    ''' change is the flag the closing handler tests.
    ''' </summary>
    Private Sub StartUI()
        For Each item As ListViewItem In listViewFiles.Items
            item.SubItems(3).Text = "等待处理中"
        Next
        CustomProgressBar1.Visible = True
        deleteMenuItem.Enabled = False
        clearListMenuItem.Enabled = False
        RoundedButton3.Enabled = False
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox3.Enabled = False
        RoundedButton3.Text = "正在转换中..."
        Label6.Visible = True
        UiCheckBox1.Enabled = False
    End Sub
    ''' <summary>
    ''' Shows the icon size picker only for ICO output. When rounded corners are on, choosing JPG,
    ''' JPEG or HEIC shows Label19 and disables the convert button, and any other format re-enables
    ''' it. With rounded corners off, the button state is left as it is.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedItem.ToString = "ICO" Then
            Label7.Visible = True
            ComboBox3.Visible = True
        Else
            Label7.Visible = False
            ComboBox3.Visible = False
        End If
        If UiCheckBox2.Checked Then
            If ComboBox1.SelectedItem.ToString = "JPG" OrElse ComboBox1.SelectedItem.ToString = "JPEG" OrElse ComboBox1.SelectedItem.ToString = "HEIC" Then
                Label19.Visible = True
                RoundedButton3.Enabled = False
            Else
                Label19.Visible = False
                RoundedButton3.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Removes the selected rows on a background task and applies the change on the UI thread. When
    ''' fewer than half the rows would remain, the list is cleared and rebuilt from the rows that
    ''' stay; otherwise the selected rows are removed one by one, starting from the end of the
    ''' selection. Example: 10 rows with 7 selected leave 3, which is under 5, so the list is
    ''' rebuilt. With 2 selected, two removals are made.
    ''' </summary>
    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs)
        Dim selectedItems As List(Of ListViewItem) = listViewFiles.SelectedItems.Cast(Of ListViewItem)().ToList()

        If selectedItems.Count > 0 Then
            Dim initialCount As Integer = listViewFiles.Items.Count
            Dim remainingCount As Integer = initialCount - selectedItems.Count

            System.Threading.Tasks.Task.Run(Sub()
                                                ' initialCount / 2 is floating-point division. So 9
                                                ' rows with 5 selected leave 4, which is below 4.5
                                                ' and takes the rebuild path.
                                                If remainingCount < initialCount / 2 Then
                                                    Dim itemsToKeep As List(Of ListViewItem) = listViewFiles.Items.Cast(Of ListViewItem)().
                                                                                                          Where(Function(item) Not selectedItems.Contains(item)).
                                                                                                          ToList()
                                                    listViewFiles.Invoke(Sub()
                                                                             listViewFiles.Items.Clear()
                                                                             For Each item As ListViewItem In itemsToKeep
                                                                                 listViewFiles.Items.Add(item)
                                                                             Next
                                                                             listViewFiles.Refresh()
                                                                         End Sub)
                                                Else
                                                    listViewFiles.Invoke(Sub()
                                                                             For i As Integer = selectedItems.Count - 1 To 0 Step -1
                                                                                 listViewFiles.Items.Remove(selectedItems(i))
                                                                             Next
                                                                             listViewFiles.Refresh()
                                                                         End Sub)
                                                End If
                                            End Sub)
        End If
    End Sub
    ''' <summary>
    ''' Clears every row after a Yes answer. An empty list asks nothing.
    ''' </summary>
    Private Sub ClearListMenuItem_Click(sender As Object, e As EventArgs)
        If listViewFiles.Items.Count > 0 Then
            Dim result As DialogResult = MessageBox.Show("确定清空所有文件？", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                listViewFiles.Items.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A right click on a row adds that row to the selection and then opens the context menu at the
    ''' pointer, so the menu commands act on at least that row. Clicks on empty space open no menu.
    ''' </summary>
    Private Sub listViewFiles_MouseClick(sender As Object, e As MouseEventArgs) Handles listViewFiles.MouseClick
        If e.Button = MouseButtons.Right Then
            Dim hitTestInfo As ListViewHitTestInfo = listViewFiles.HitTest(e.Location)
            If hitTestInfo.Item IsNot Nothing Then
                hitTestInfo.Item.Selected = True
                contextMenuStrip1.Show(listViewFiles, e.Location)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens Explorer with the source file of the first selected row highlighted, using the /select
    ''' switch. The path is quoted so that spaces survive.
    ''' </summary>
    Private Sub OpenFolderMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFolderMenuItem.Click
        If listViewFiles.SelectedItems.Count > 0 Then
            Dim selectedItem As ListViewItem = listViewFiles.SelectedItems(0)
            Dim filePath As String = CStr(selectedItem.Tag)

            Dim directoryPath As String = System.IO.Path.GetDirectoryName(filePath)
            System.Diagnostics.Process.Start("explorer.exe", $"/select,""{filePath}""")
        End If
    End Sub
    ''' <summary>
    ''' Finds the converted output for the first selected row, using the same folder choice as the
    ''' conversion. The output name is rebuilt from the base name, the original extension, a dot and
    ''' the currently selected format in lower case, so 'photo.png' with WEBP gives
    ''' 'photo.png.webp'. The lookup uses whatever format is selected now. Only rows whose status
    ''' reads '已转换' are looked up.
    ''' </summary>
    Private Sub OpenSaveFolder_Click(sender As Object, e As EventArgs) Handles OpenSaveFolder.Click

        Dim folderPath As String
        If Form1.UiCheckBox2.Checked = True Then
            folderPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ImageTools")
        Else
            folderPath = Form1.UiTextBox1.Text
        End If
        If System.IO.Directory.Exists(folderPath) Then
            ' 获取 ListViewFiles 中选中的文件
            If listViewFiles.SelectedItems.Count > 0 Then
                Dim selectedItem As ListViewItem = listViewFiles.SelectedItems(0)
                Dim filePath As String = CStr(selectedItem.Tag)

                ' 获取文件信息
                Dim fileExtension As String = System.IO.Path.GetExtension(filePath).ToLower()
                Dim selectedFormat As String = ComboBox1.SelectedItem.ToString().ToLower()
                Dim newFileName As String = $"{System.IO.Path.GetFileNameWithoutExtension(filePath)}{fileExtension}.{selectedFormat}"
                Dim newFilePath As String = System.IO.Path.Combine(folderPath, newFileName)

                ' Rows have exactly four cells, so the last subitem is the status column.
                Dim status As String = selectedItem.SubItems(selectedItem.SubItems.Count - 1).Text

                If status = "已转换" Then
                    If System.IO.File.Exists(newFilePath) Then
                        Process.Start("explorer.exe", $"/select,""{newFilePath}""")
                    Else
                        MessageBox.Show("指定文件不存在。", "错误", MessageBoxButtons.OK)
                    End If
                Else
                    MessageBox.Show("该文件未转换或转换失败", "提示", MessageBoxButtons.OK)
                End If
            End If
        Else
            MessageBox.Show("文件夹不存在。", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub UpdateFileCount()
        ' 计算 ListView 的子元素总数
        Dim itemCount As Integer = listViewFiles.Items.Count

        ' 更新 Label 控件
        Label12.Text = "图片总数: " & itemCount.ToString()
    End Sub

    ''' <summary>
    ''' Refreshes the image-count label on each tick, so the count follows additions and removals
    ''' from every path without each of them updating it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' 定时更新文件数量
        UpdateFileCount()
    End Sub
    ''' <summary>
    ''' Rescales the form's direct child controls from the sizes, locations and font sizes recorded
    ''' in Load. Width and height scale separately, and fonts follow the vertical factor only.
    ''' Example: a client width of 800 at Load and 1000 now gives 1.25, so a control at X 40 that is
    ''' 200 wide moves to X 50 and becomes 250 wide. Before Load fills the dictionaries, the loop
    ''' finds no entries, so the zero originals have no effect.
    ''' </summary>
    Private Sub ImagesConvert_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        Dim scaleFactorX As Single = CSng(Me.ClientSize.Width / Me.OriginalWidth)
        Dim scaleFactorY As Single = CSng(Me.ClientSize.Height / Me.OriginalHeight)
        For Each ctrl As Control In Me.Controls
            If OriginalControlSizes.ContainsKey(ctrl) Then
                Dim originalSize As Size = Me.OriginalControlSizes(ctrl)
                Dim originalLocation As Point = Me.OriginalControlLocations(ctrl)

                ' 调整控件大小和位置
                Dim newSize As Size = New Size(CInt(originalSize.Width * scaleFactorX), CInt(originalSize.Height * scaleFactorY))
                Dim newLocation As Point = New Point(CInt(originalLocation.X * scaleFactorX), CInt(originalLocation.Y * scaleFactorY))
                ctrl.Size = newSize
                ctrl.Location = newLocation

                ' 调整控件字体大小
                If OriginalFontSizes.ContainsKey(ctrl) Then
                    Dim originalFontSize As Single = OriginalFontSizes(ctrl)
                    Dim newFontSize As Single = originalFontSize * scaleFactorY
                    If newFontSize <= 0 Then newFontSize = 1 ' 确保字体大小不为零或负数
                    ' A new Font is created on each resize. The size is kept at 1 or more, because
                    ' Font rejects sizes that are zero or negative.
                    ctrl.Font = New Font(ctrl.Font.FontFamily, newFontSize, ctrl.Font.Style)
                End If
            End If
        Next
        ' Invalidate repaints the owner-drawn list at its new size. The column widths follow
        ' through the Layout handler.
        listViewFiles.Invalidate()
    End Sub
    ''' <summary>
    ''' Every layout pass splits the column widths again, so the columns keep up with the list width
    ''' after each resize.
    ''' </summary>
    Private Sub ImagesConvert_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles MyBase.Layout
        AdjustListViewColumns()
    End Sub
    ''' <summary>
    ''' Creates a desktop shortcut to this executable that passes the argument 'ImagesConvert'.
    ''' </summary>
    Private Sub CustomUIButton1_Click(sender As Object, e As EventArgs) Handles CustomUIButton1.Click

        Dim shortcutName As String = "网之映图片格式转换.lnk"
        Dim shortcutPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), shortcutName)

        CreateShortcut(shortcutPath, Application.ExecutablePath, "ImagesConvert")
    End Sub

    ''' <summary>
    ''' Uses the Windows Script Host COM object to write the .lnk file, with the application folder
    ''' as the working directory. Any failure, including COM errors, is shown in a message rather
    ''' than thrown.
    ''' </summary>
    Private Sub CreateShortcut(shortcutPath As String, targetPath As String, arguments As String)
        Try
            Dim shell As New IWshRuntimeLibrary.WshShell()
            Dim shortcut As IWshRuntimeLibrary.WshShortcut = CType(shell.CreateShortcut(shortcutPath), IWshRuntimeLibrary.WshShortcut)

            shortcut.TargetPath = targetPath
            shortcut.Arguments = arguments
            shortcut.WorkingDirectory = Application.StartupPath
            shortcut.Description = "网之映图片格式转换工具"
            shortcut.Save()

            MessageBox.Show("快捷方式创建成功，下次可在桌面快捷打开")
        Catch ex As Exception
            MessageBox.Show("创建快捷方式失败: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a row previews it exactly as the menu command does.
    ''' </summary>
    Private Sub listViewFiles_DoubleClick(sender As Object, e As EventArgs) Handles listViewFiles.DoubleClick
        ViewImage_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Link read from the remote INI by GetURL. It stays empty until that request completes, and
    ''' also when the request fails.
    ''' </summary>
    Private OpenUrl As String
    ''' <summary>
    ''' Opens the INI link only when it uses http or https. Otherwise, including before GetURL has
    ''' finished, the built-in address opens instead.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' 只打开 http/https 链接
        If Not String.IsNullOrEmpty(OpenUrl) AndAlso (OpenUrl.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse OpenUrl.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then
            System.Diagnostics.Process.Start(OpenUrl)
        Else
            System.Diagnostics.Process.Start("http://www.imagetools.example")
        End If
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        MessageBox.Show("勾选后会保持图片像素尺寸（如1920px*1080px），但会改变物理尺寸（如10cm*10cm），不勾选则默认保持物理尺寸", "信息", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub UiLabel1_Click(sender As Object, e As EventArgs) Handles UiLabel1.Click
        AllFormats.Show()
    End Sub

    ''' <summary>
    ''' Brings Form1 forward on its fourth tab. This is the same tab that conversion shows when the
    ''' output folder is missing or invalid.
    ''' </summary>
    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        Form1.WindowState = FormWindowState.Normal
        Form1.Show()
        Form1.BringToFront()
        Form1.TabControl1.SelectedIndex = 3
    End Sub

    Private Sub CustomUIButton2_Click(sender As Object, e As EventArgs) Handles CustomUIButton2.Click
        FilterForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' When rounded corners are turned on, output formats at indexes 0, 2 and 8 are switched to
    ''' index 1, which raises ComboBox1_SelectedIndexChanged again. The radius label and text box
    ''' are shown only while the option is on.
    ''' </summary>
    Private Sub UiCheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox2.CheckedChanged
        If UiCheckBox2.Checked Then
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Or ComboBox1.SelectedIndex = 8 Then
                If ComboBox1.Items.Count >= 2 Then
                    ComboBox1.SelectedIndex = 1
                End If
            End If
            Label18.Visible = True
            UiTextBox1.Visible = True
        Else
            Label18.Visible = False
            UiTextBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fetches the remote INI and reads 'imagesurl' and 'url' from the 'imgconvert' section. It
    ''' stores the link for PictureBox1_Click and loads the banner image on the UI thread. If the
    ''' server cannot be reached, both values stay empty, so no image loads and a click opens the
    ''' built-in address. Errors while loading the image are swallowed.
    ''' </summary>
    Private Async Sub GetURL()
        Dim url As String = "http://soft.imagetools.example/ad/imagesurl.ini"
        Dim iniContent As String = Await GetIniContentAsync(url)
        Dim imagesurl As String = GetIniValue(iniContent, "imgconvert", "imagesurl")
        OpenUrl = GetIniValue(iniContent, "imgconvert", "url")
        ' 更新PictureBox
        If Not String.IsNullOrEmpty(imagesurl) Then
            Try
                ' Invoke is needed because Load starts this Async Sub through Task.Run, so it can
                ' resume on a thread-pool thread after its Await. PictureBox1.Load then downloads
                ' synchronously on the UI thread.
                Me.Invoke(Sub()
                              PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                              PictureBox1.Load(imagesurl)
                          End Sub)
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets up the list and options, then records the original layout for Resize. Task.Run finishes
    ''' as soon as GetURL reaches its first Await, because an Async Sub returns no task to wait on,
    ''' so the INI download continues in the background while this method goes on.
    ''' </summary>
    Private Async Sub ImagesConvert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Await Task.Run(Sub()
                           GetURL()
                       End Sub)
        ' 初始化 listViewFiles 视图模式为详细信息视图
        listViewFiles.View = View.Details

        ' 设置 listViewFiles 字体
        listViewFiles.Font = New Font("微软雅黑", 12)

        listViewFiles.FullRowSelect = True
        listViewFiles.GridLines = True

        ' 初始化列
        InitializeListViewColumns()
        ' The columns get their real widths here; later Layout events keep them up to date.
        AdjustListViewColumns()

        ' 设置 ComboBox1 默认选择为 "JPG"
        ComboBox1.SelectedItem = "JPG"

        ' 设置 ComboBox2 默认选择为 "不修改"
        ComboBox2.SelectedItem = "不修改"

        ComboBox3.SelectedItem = "32x32"
        ' 设置 ComboBox1 为固定值
        ComboBox1.DropDownStyle = CType(ComboBoxStyle.DropDownList, UIDropDownStyle)

        ' 设置 ComboBox2 为固定值
        ComboBox2.DropDownStyle = CType(ComboBoxStyle.DropDownList, UIDropDownStyle)

        ' 设置 ComboBox3 为固定值
        ComboBox3.DropDownStyle = CType(ComboBoxStyle.DropDownList, UIDropDownStyle)

        ' 添加事件处理程序
        AddHandler deleteMenuItem.Click, AddressOf DeleteMenuItem_Click
        ' These two menu items have no Handles clause, so they are wired here. Load runs once, so
        ' each handler is attached once.
        AddHandler clearListMenuItem.Click, AddressOf ClearListMenuItem_Click

        ' 记录初始宽度和高度
        OriginalWidth = Me.ClientSize.Width
        OriginalHeight = Me.ClientSize.Height

        ' 初始化字典以存储控件信息
        OriginalControlSizes = New Dictionary(Of Control, Size)()
        OriginalControlLocations = New Dictionary(Of Control, Point)()
        OriginalFontSizes = New Dictionary(Of Control, Single)()

        ' 记录每个控件的初始大小、位置和字体大小
        For Each ctrl As Control In Me.Controls
            ' Recorded after the list font and combo settings above, so Resize scales from values
            ' that already include them. Every direct child also gets a font entry, so all of
            ' their fonts are rescaled.
            OriginalControlSizes(ctrl) = ctrl.Size
            OriginalControlLocations(ctrl) = ctrl.Location
            OriginalFontSizes(ctrl) = ctrl.Font.Size
        Next

        SetDoubleBuffered(listViewFiles)

        AddHandler Me.listViewFiles.KeyDown, AddressOf listViewFiles_KeyDown
    End Sub

    ''' <summary>
    ''' Downloads the INI text with a GET request and returns it. Any network, HTTP status or read
    ''' error returns an empty string, which GetIniValue turns into empty values.
    ''' </summary>
    Private Async Function GetIniContentAsync(ByVal url As String) As Task(Of String)
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            request.Method = "GET"
            Using response As HttpWebResponse = CType(Await request.GetResponseAsync(), HttpWebResponse)
                Using reader As New StreamReader(response.GetResponseStream())
                    Return Await reader.ReadToEndAsync()
                End Using
            End Using
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Adds files chosen in a multi-select dialog. Filtering and row building run on a background
    ''' task. This Async Sub resumes on the UI thread after the Await, so the list update and the
    ''' messages that follow run there. Paths already listed, compared without case, are counted and
    ''' reported instead of added.
    ''' </summary>
    Private Async Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Multiselect = True
        ' The dialog filter only helps with picking. Each chosen file still has to pass
        ' IsSupportedFileFormat, and unsupported ones are dropped without a message.
        openFileDialog.Filter = "所有文件 (*.*)|*.*|" &
            "常见格式 (*.jpg;*.jpeg;*.png;*.gif;*.webp;*.heic)|*.jpg;*.jpeg;*.png;*.gif;*.webp;*.heic|" &
            "RAW格式 (*.cr2;*.nef;*.arw;*.orf;*.raf;*.rw2;*.dng;*.crw)|*.cr2;*.nef;*.arw;*.orf;*.raf;*.rw2;*.dng;*.crw|" &
            "图层格式 (*.psd;*.pbm;*.pgm;*.ppm;*.tga)|*.psd;*.pbm;*.pgm;*.ppm;*.tga|" &
            "其它格式 (*.ico;*.tiff;*.bmp;*.svg;*.jfif;*.txt;*.pdf)|*.ico;*.tiff;*.bmp;*.svg;*.jfif;*.txt;*.pdf"
        openFileDialog.Title = "添加图片 - 可多选"
        If openFileDialog.ShowDialog() = DialogResult.OK Then
            Dim fileInfos As New List(Of ListViewItem)()
            Dim duplicateFiles As New List(Of String)()

            ' 使用线程安全的 HashSet 提高查找效率
            Dim existingFilePaths As New HashSet(Of String)(listViewFiles.Items.Cast(Of ListViewItem)().Select(Function(item) item.Tag.ToString()), StringComparer.OrdinalIgnoreCase)

            UiLabel2.Visible = True
            AddFilesDisableBT()

            Await Task.Run(Sub()
                               Dim files As String() = openFileDialog.FileNames

                               For Each filePath In files
                                   Try

                                       If IsSupportedFileFormat(filePath) Then
                                           Dim fileName As String = System.IO.Path.GetFileName(filePath)
                                           ' fullPath is what goes into Tag, and it is also what
                                           ' the duplicate test looks up.
                                           Dim fullPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(filePath), fileName)

                                           If existingFilePaths.Contains(fullPath) Then
                                               ' 线程安全地将文件路径对象添加到集合中
                                               SyncLock duplicateFiles
                                                   duplicateFiles.Add(filePath)
                                               End SyncLock
                                           Else
                                               ' 线程安全地将文件路径添加到集合中
                                               SyncLock existingFilePaths
                                                   existingFilePaths.Add(filePath)
                                               End SyncLock

                                               Dim newItem As New ListViewItem(fileName)
                                               newItem.SubItems.Add(GetFileSizeDisplay(filePath))
                                               newItem.SubItems.Add(System.IO.Path.GetExtension(filePath))
                                               newItem.SubItems.Add("待处理")
                                               newItem.Tag = fullPath

                                               SyncLock fileInfos
                                                   fileInfos.Add(newItem)
                                               End SyncLock
                                           End If
                                       End If
                                   Catch ex As UnauthorizedAccessException
                                       Me.Invoke(Sub() ShowErrorMessage(String.Format("无法访问文件: {0}. 错误信息: {1}", filePath, ex.Message)))
                                   Catch ex As Exception
                                       Me.Invoke(Sub() ShowErrorMessage(String.Format("添加文件时发生错误: {0}. 错误信息: {1}", filePath, ex.Message)))
                                   End Try
                               Next
                           End Sub)

            If fileInfos.Count > 0 Then
                Me.Invoke(Sub()
                              listViewFiles.BeginUpdate()
                              listViewFiles.Items.AddRange(fileInfos.ToArray())
                              listViewFiles.EndUpdate()
                              listViewFiles.EnsureVisible(listViewFiles.Items.Count - 1)
                              AddFilesEnableBT()
                          End Sub)
            Else
                ' Reached only when nothing new was added. If the only files picked were
                ' duplicates, the duplicate-count message below replaces this text.
                ShowInfoMessage("未找到任何支持的图片文件")
                AddFilesEnableBT()
            End If

            UiLabel2.Visible = False
            If duplicateFiles.Count > 0 Then
                ShowInfoMessage(String.Format("已忽略 {0} 个已添加的文件。", duplicateFiles.Count))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds every supported file under a chosen folder, including its subfolders. Listing and row
    ''' building run on a background task, and control updates go through Me.Invoke. Errors for
    ''' single files are ignored so the scan continues, while an error listing the folder itself
    ''' ends the task with a message. After the Await, the loading label and buttons are restored on
    ''' every path.
    ''' </summary>
    Private Async Sub RoundedButton2_Click(sender As Object, e As EventArgs) Handles RoundedButton2.Click
        Dim folderBrowserDialog As New FolderBrowserDialog()
        folderBrowserDialog.Description = "选择文件夹"
        If folderBrowserDialog.ShowDialog() = DialogResult.OK Then
            Dim selectedFolderPath As String = folderBrowserDialog.SelectedPath

            UiLabel2.Visible = True
            AddFilesDisableBT()
            Await Task.Run(Sub()
                               Try
                                   ' With AllDirectories, GetFiles fails as a whole if any
                                   ' subfolder cannot be read, and that failure reaches the outer
                                   ' UnauthorizedAccessException handler.
                                   Dim files As String() = System.IO.Directory.GetFiles(selectedFolderPath, "*.*", SearchOption.AllDirectories)
                                   ' This check counts all files, so a folder that holds only
                                   ' unsupported files passes it and the scan ends with no
                                   ' message.
                                   If files.Length = 0 Then
                                       ' 没有找到任何支持的图片文件
                                       Me.Invoke(Sub()
                                                     ShowInfoMessage("未找到任何支持的图片文件")
                                                 End Sub)
                                       Exit Sub
                                   End If


                                   ' 使用子线程来处理文件列表，避免UI线程阻塞
                                   Dim fileInfos As New List(Of ListViewItem)()
                                   Dim duplicateFiles As New List(Of String)()

                                   ' 使用线程安全的 HashSet 提高查找效率
                                   Dim existingFilePaths As New HashSet(Of String)(listViewFiles.Items.Cast(Of ListViewItem)().Select(Function(item) item.Tag.ToString()), StringComparer.OrdinalIgnoreCase)

                                   For Each filePath In files
                                       Try
                                           If IsSupportedFileFormat(filePath) Then
                                               Dim fileName As String = System.IO.Path.GetFileName(filePath)
                                               Dim fullPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(filePath), fileName)

                                               If existingFilePaths.Contains(fullPath) Then
                                                   ' 线程安全地将文件路径对象添加到集合中
                                                   SyncLock duplicateFiles
                                                       duplicateFiles.Add(filePath)
                                                   End SyncLock
                                               Else
                                                   ' 线程安全地将文件路径添加到集合中
                                                   SyncLock existingFilePaths
                                                       existingFilePaths.Add(filePath)
                                                   End SyncLock

                                                   Dim newItem As New ListViewItem(fileName)
                                                   newItem.SubItems.Add(GetFileSizeDisplay(filePath))
                                                   newItem.SubItems.Add(System.IO.Path.GetExtension(filePath))
                                                   newItem.SubItems.Add("待处理")
                                                   newItem.Tag = fullPath

                                                   SyncLock fileInfos
                                                       fileInfos.Add(newItem)
                                                   End SyncLock
                                               End If
                                           End If

                                       Catch ex As UnauthorizedAccessException
                                       Catch ex As Exception
                                       End Try
                                   Next

                                   ' Columns are recreated only if something cleared them. The
                                   ' rows are added in one batch, and the last one is scrolled
                                   ' into view.
                                   If fileInfos.Count > 0 Then
                                       Me.Invoke(Sub()
                                                     listViewFiles.BeginUpdate()
                                                     If listViewFiles.Columns.Count = 0 Then
                                                         InitializeListViewColumns()
                                                     End If
                                                     listViewFiles.Items.AddRange(fileInfos.ToArray())
                                                     listViewFiles.EndUpdate()

                                                     ' 滚动到最后一个项
                                                     listViewFiles.EnsureVisible(listViewFiles.Items.Count - 1)
                                                     AddFilesEnableBT()
                                                 End Sub)
                                   End If

                                   If duplicateFiles.Count > 0 Then
                                       Me.Invoke(Sub()
                                                     ShowInfoMessage(String.Format("已忽略 {0} 个已添加的文件。", duplicateFiles.Count))
                                                 End Sub)
                                   End If

                               Catch ex As UnauthorizedAccessException
                                   Me.Invoke(Sub() ShowErrorMessage(String.Format("无法访问文件夹: {0}. 错误信息: {1}", selectedFolderPath, ex.Message)))
                               Catch ex As Exception
                                   Me.Invoke(Sub() ShowErrorMessage(String.Format("获取文件时发生错误: {0}. 错误信息: {1}", selectedFolderPath, ex.Message)))
                               End Try
                           End Sub)
            UiLabel2.Visible = False
            AddFilesEnableBT()
        End If
    End Sub

    ''' <summary>
    ''' Runs the conversion. On the UI thread it checks the list and options, works out and creates
    ''' the output folder, and takes a snapshot of the rows and option values. Files are then
    ''' converted in parallel on a background task. Each worker reports its row's status and the
    ''' progress through Me.Invoke unless the form is closing. Cancellation ends with a swallowed
    ''' OperationCanceledException, and the idle state returns afterwards unless the form is
    ''' closing.
    ''' </summary>
    Private Async Sub RoundedButton3_Click(sender As Object, e As EventArgs) Handles RoundedButton3.Click
        If listViewFiles.Items.Count = 0 Then
            ShowInfoMessage("没有需要处理的文件")
            UpdateLabel6Position()
            Exit Sub
        End If

        Dim result As DialogResult = DialogResult.Yes
        ' When no row is pending, every file has already been through a run. The user may still
        ' repeat it, which overwrites earlier outputs that have the same name.
        If Not listViewFiles.Items.Cast(Of ListViewItem)().Any(Function(item) item.SubItems(3).Text = "待处理") Then
            result = MessageBox.Show("图片已转换完成，是否继续重复处理？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                Exit Sub
            End If
        End If


        ' Only the nine listed captions map to a Magick format; any other text exits before
        ' anything changes. Just below, ComboBox2's '不修改' becomes resolution 0, meaning keep the
        ' source density, and any other item is parsed as a number, for example '300' becomes 300.
        Dim selectedOutputFormat As String = ComboBox1.SelectedItem.ToString()
        Dim outputFormat As MagickFormat
        Select Case selectedOutputFormat
            Case "JPG"
                outputFormat = MagickFormat.Jpg
            Case "JPEG"
                outputFormat = MagickFormat.Jpeg
            Case "PNG"
                outputFormat = MagickFormat.Png
            Case "ICO"
                outputFormat = MagickFormat.Ico
            Case "BMP"
                outputFormat = MagickFormat.Bmp
            Case "TIFF"
                outputFormat = MagickFormat.Tiff
            Case "WEBP"
                outputFormat = MagickFormat.WebP
            Case "HEIC"
                outputFormat = MagickFormat.Heic
            Case "GIF"
                outputFormat = MagickFormat.Gif
            Case Else
                MessageBox.Show("不支持的输出格式。")
                Exit Sub
        End Select

        ' 获取输出像素分辨率
        Dim selectedOutputResolution As Integer = If(ComboBox2.SelectedItem.ToString() = "不修改", 0, Convert.ToInt32(ComboBox2.SelectedItem))

        Dim saveFolderPath As String
        ' Same folder rule as OpenSaveFolder_Click: Documents\ImageTools when Form1.UiCheckBox2 is
        ' checked, otherwise the path typed in Form1.UiTextBox1. Either folder is created on first
        ' use; a typed one needs its parent to exist.
        If Form1.UiCheckBox2.Checked = True Then
            saveFolderPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ImageTools")
            ' 检查并创建文件夹
            If Not System.IO.Directory.Exists(saveFolderPath) Then
                System.IO.Directory.CreateDirectory(saveFolderPath)
            End If
        Else
            If String.IsNullOrWhiteSpace(Form1.UiTextBox1.Text) Then
                MessageBox.Show("输出目录为空", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form1.TabControl1.SelectedIndex = 3
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Exit Sub
            End If
            saveFolderPath = Form1.UiTextBox1.Text
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(saveFolderPath)) Then
                MessageBox.Show("无效的保存目录", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form1.TabControl1.SelectedIndex = 3
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Exit Sub
            End If
            ' CreateDirectory does nothing when the folder already exists.
            System.IO.Directory.CreateDirectory(saveFolderPath)
        End If

        ' The total counts every row, including rows that may fail, so the progress bar reaches
        ' 100 only if every file converts.
        Dim totalImages As Integer = listViewFiles.Items.Count
        Dim convertedImages As Integer = 0
        StartUI()
        AddFilesDisableBT()
        ' A new source is created for each run, and the closing handler cancels whichever one is
        ' current.
        cancellationTokenSource = New CancellationTokenSource()
        Dim cancelToken As CancellationToken = cancellationTokenSource.Token
        Dim maxParallelism As Integer = Environment.ProcessorCount ' 使用最大可用处理器数
        ' The rows and the options are read here, on the UI thread, for the workers below.
        Dim rows As List(Of ListViewItem) = listViewFiles.Items.Cast(Of ListViewItem)().ToList()
        ' ComboBox3 holds sizes such as '32x32', which are later parsed into a width and a height.
        Dim iconSize As String = ComboBox3.SelectedItem.ToString
        Dim roundCorners As Boolean = UiCheckBox2.Checked
        Dim cornerRadiusText As String = UiTextBox1.Text
        Dim keepPixelSize As Boolean = UiCheckBox1.Checked

        Try
            Await Task.Run(Sub()
                               ' 配置并行处理选项
                               Dim parallelOptions As New ParallelOptions() With {
                                   .MaxDegreeOfParallelism = maxParallelism,
                                   .CancellationToken = cancelToken
                               }

                               ' Rows run on up to ProcessorCount threads in no fixed order, so
                               ' statuses change out of list order.
                               Parallel.ForEach(rows, parallelOptions,
                                   Sub(item As ListViewItem, state As ParallelLoopState)
                                       ' Rows already handed to a worker when cancellation arrives
                                       ' end here without doing any work. Stop asks the loop to
                                       ' schedule nothing more.
                                       If cancelToken.IsCancellationRequested Then
                                           ' 如果请求取消，立即退出并停止处理
                                           state.Stop()
                                           Exit Sub
                                       End If

                                       Dim inputFilePath As String = item.Tag.ToString()
                                       Dim fileName As String = System.IO.Path.GetFileName(inputFilePath)

                                       ' 准备输出文件路径
                                       Dim outputFileName As String = $"{System.IO.Path.GetFileNameWithoutExtension(fileName)}{System.IO.Path.GetExtension(fileName)}.{outputFormat.ToString().ToLower()}"
                                       ' The output name keeps the source extension and adds the
                                       ' target one, so 'a.png' and 'a.jpg' converted to WEBP
                                       ' become 'a.png.webp' and 'a.jpg.webp' rather than
                                       ' colliding. OpenSaveFolder_Click rebuilds the same name.
                                       Dim outputFilePath As String = System.IO.Path.Combine(saveFolderPath, outputFileName)

                                       Try
                                           ' 更新状态为处理中
                                           If Not isFormClosing Then Me.Invoke(Sub() item.SubItems(3).Text = "正在转换中...")

                                           ' Text files are rendered with GDI+ instead of
                                           ' Magick.NET and saved as PNG data whatever format is
                                           ' chosen, though the file name still ends with that
                                           ' format's extension.
                                           If inputFilePath.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                                               Dim text As String = DetectAndReadText(inputFilePath)

                                               Dim fontSize As Single = 12
                                               ' When '不修改' is selected, text is rendered at 300
                                               ' dpi. Font points are turned into pixels using the
                                               ' bitmap's resolution, so a higher dpi gives a
                                               ' larger bitmap for the same 12-point text.
                                               Dim dpi As Integer = If(selectedOutputResolution = 0, 300, selectedOutputResolution)

                                               Dim font As New Font("Arial", fontSize)

                                               Dim textSize As SizeF

                                               ' The 1x1 bitmap at the target dpi only supplies a
                                               ' Graphics for MeasureString, so the text is
                                               ' measured at the same resolution it is drawn at.
                                               Using dummyImage As New Bitmap(1, 1)
                                                   dummyImage.SetResolution(dpi, dpi)
                                                   Using g As Graphics = Graphics.FromImage(dummyImage)
                                                       textSize = g.MeasureString(text, font)
                                                   End Using
                                               End Using

                                               Dim margin As Integer = 20
                                               ' The 20-pixel margin is split evenly, leaving 10
                                               ' pixels on each side of the text. Example: text
                                               ' measuring 400.6 by 120.2 gives a bitmap of 421 by
                                               ' 140.
                                               Using textImage As New Bitmap(CInt(textSize.Width) + margin, CInt(textSize.Height) + margin)
                                                   textImage.SetResolution(dpi, dpi)
                                                   Using g As Graphics = Graphics.FromImage(textImage)
                                                       g.Clear(Color.White)  ' 设置背景为白色
                                                       g.DrawString(text, font, Brushes.Black, New PointF(CSng(margin / 2), CSng(margin / 2)))

                                                   End Using

                                                   textImage.Save(outputFilePath, System.Drawing.Imaging.ImageFormat.Png)
                                               End Using
                                               font.Dispose()
                                           Else
                                               ' 使用 Magick.NET 读取和处理图片
                                               Using image As New MagickImage(inputFilePath)
                                                   ' The density is read before any resize, so the
                                                   ' physical-size step below uses the source's value.
                                                   Dim originalDpi As Density = image.Density

                                                   If outputFormat = MagickFormat.Ico Then ' ICO 格式按选择的图标大小调整尺寸
                                                       ' Example: '48x48' splits into 48 and 48. A geometry
                                                       ' without the ignore-aspect flag fits the image
                                                       ' inside that box and keeps its proportions, so a
                                                       ' 200x100 source becomes 48x24.
                                                       Dim width As Integer = Convert.ToInt32(iconSize.Split("x"c)(0))
                                                       Dim height As Integer = Convert.ToInt32(iconSize.Split("x"c)(1))
                                                       image.Resize(New MagickGeometry(CType(width, UInteger), CType(height, UInteger)))
                                                   End If

                                                   ' Rounded corners are cut with a mask: a white
                                                   ' rounded rectangle on a transparent canvas, blurred
                                                   ' slightly, is composited with DstIn. The image
                                                   ' keeps its pixels only where the mask is opaque, so
                                                   ' its corners become transparent. A radius that is
                                                   ' not an integer shows a message for this file,
                                                   ' which is then converted without corners. A
                                                   ' negative radius counts as 0, which gives square
                                                   ' corners.
                                                   If roundCorners Then
                                                       Dim cornerRadius As Integer
                                                       If Integer.TryParse(cornerRadiusText, cornerRadius) Then
                                                           If cornerRadius < 0 Then
                                                               cornerRadius = 0
                                                           End If

                                                           ' 创建一个透明背景的图像，大小与原图相同
                                                           Using mask As New MagickImage(MagickColors.Transparent, image.Width, image.Height)
                                                               Dim drawables As New Drawables()

                                                               ' 绘制带圆角的白色矩形作为遮罩
                                                               drawables.RoundRectangle(0, 0, image.Width, image.Height, cornerRadius, cornerRadius)
                                                               drawables.FillColor(MagickColors.White)
                                                               drawables.Draw(mask)

                                                               ' 使用高斯模糊平滑边缘
                                                               mask.Blur(0, 0.5)

                                                               ' Turning the alpha channel on gives the composite a
                                                               ' place to store the transparent corners.
                                                               image.Alpha(AlphaOption.Set)
                                                               image.Composite(mask, 0, 0, CompositeOperator.DstIn)
                                                           End Using

                                                           image.Resize(New MagickGeometry(image.Width, image.Height))
                                                           image.FilterType = FilterType.Lanczos
                                                       Else
                                                           Me.Invoke(Sub() MessageBox.Show("请输入有效的圆角半径值"))
                                                       End If
                                                   End If

                                                   ' 获取并设置输出像素分辨率
                                                   If keepPixelSize Then ' 保持像素尺寸
                                                       If selectedOutputResolution > 0 Then
                                                           ' 仅调整分辨率，像素尺寸不变
                                                           image.Density = New Density(selectedOutputResolution)
                                                       End If
                                                   Else ' 保持物理尺寸
                                                       ' Example: 3000 px wide at 300 dpi is 10 inches, so
                                                       ' choosing 72 gives 720 px. The width used is the
                                                       ' current one, after any ICO or corner step, while
                                                       ' the dpi is the source's.
                                                       If selectedOutputResolution > 0 Then
                                                           ' 计算原图的物理尺寸
                                                           Dim scaleX As Double = CDbl(image.Width) / originalDpi.X
                                                           Dim scaleY As Double = CDbl(image.Height) / originalDpi.Y

                                                           ' 设置用户选择的分辨率
                                                           image.Density = New Density(selectedOutputResolution, selectedOutputResolution)

                                                           ' 按新分辨率计算像素尺寸，使物理尺寸保持不变
                                                           Dim newWidth As UInteger = CUInt(scaleX * selectedOutputResolution)
                                                           Dim newHeight As UInteger = CUInt(scaleY * selectedOutputResolution)

                                                           ' 调整像素尺寸
                                                           image.Resize(newWidth, newHeight)
                                                       End If
                                                   End If

                                                   ' 设置输出格式并保存文件
                                                   image.Format = outputFormat
                                                   image.Write(outputFilePath)
                                               End Using
                                           End If

                                           ' 更新状态为完成
                                           If Not isFormClosing Then
                                               ' The counter changes only inside Invoke, which runs
                                               ' one delegate at a time on the UI thread, so the
                                               ' parallel workers never update it at the same
                                               ' moment.
                                               Me.Invoke(Sub()
                                                             item.SubItems(3).Text = "已转换"

                                                             ' 增加已转换图片计数
                                                             convertedImages += 1

                                                             ' 更新进度标签
                                                             Label6.Text = $"已转换 {convertedImages} 张，共 {totalImages} 张"

                                                             UpdateLabel6Position()
                                                             ' 计算和更新进度条的值
                                                             Dim progress As Integer = CInt((convertedImages / totalImages) * 100)
                                                             CustomProgressBar1.Value = progress

                                                         End Sub)
                                           End If

                                       Catch ex As Exception
                                           ' 捕获异常，设置状态为转换失败，并附加错误信息
                                           If Not isFormClosing Then
                                               Me.Invoke(Sub()
                                                             ' 在这里处理异常，设置转换失败的状态
                                                             Dim errorMessage As String = ex.Message
                                                             ' Magick error texts are shortened. If the message
                                                             ' contains ' or not ', the part after it has 'file'
                                                             ' replaced by '文件:' and is shown after the error
                                                             ' kind, which stays empty when neither known phrase
                                                             ' is found. Example: a message ending in '... or not
                                                             ' a png file' gives the suffix 'a png 文件:'. Messages
                                                             ' without that phrase are shown whole.
                                                             Dim errorType As String = ""
                                                             Dim fileTypeMessage As String = ""

                                                             ' 检查错误信息中是否包含特定的文本，并简化错误信息
                                                             If errorMessage.Contains("Unsupported file") Then
                                                                 errorType = "不支持的文件"
                                                             ElseIf errorMessage.Contains("not a valid") Then
                                                                 errorType = "不是一个有效的"
                                                             End If

                                                             ' 获取文件类型
                                                             Dim splitMessage As String() = errorMessage.Split(New String() {" or not "}, StringSplitOptions.None)
                                                             If splitMessage.Length > 1 Then
                                                                 ' 获取最后的文件类型部分
                                                                 fileTypeMessage = splitMessage(1).Replace("file", "文件:")
                                                                 item.SubItems(3).Text = $"转换失败: {errorType}或无效的 {fileTypeMessage}"
                                                             Else
                                                                 item.SubItems(3).Text = $"转换失败: {errorMessage}"
                                                             End If

                                                             ' The row's text color is set to red, and the
                                                             ' converted counter is left unchanged.
                                                             item.ForeColor = Color.Red ' 更新颜色为红色

                                                             ' 更新进度标签
                                                             Label6.Text = $"已转换 {convertedImages} 张，共 {totalImages} 张"
                                                             UpdateLabel6Position()


                                                         End Sub)
                                           End If

                                       End Try
                                   End Sub)
                           End Sub)
        Catch ex As OperationCanceledException
        End Try

        ' 处理完成后恢复按钮状态
        If Not isFormClosing Then
            ' The idle state returns here even when the run ended by cancellation, as long as the
            ' form is not closing.
            finalResultUI()
            AddFilesEnableBT()
            ' 询问用户是否打开文件夹
            Dim openFolderResult As DialogResult = MessageBox.Show("已处理完成，是否打开文件夹？", "处理完成", MessageBoxButtons.YesNo)
            If openFolderResult = DialogResult.Yes Then
                Try
                    ' Any failure to open the folder is reported in a message rather than thrown.
                    System.Diagnostics.Process.Start(saveFolderPath)
                Catch ex As Exception
                    MessageBox.Show($"打开文件夹时出错: {ex.Message}", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Previews the first selected row in the single viewForm, creating the window if needed.
    ''' Loading runs on a background task, and results reach the window through Invoke and
    ''' BeginInvoke. Each step checks again whether the window was disposed or its token cancelled.
    ''' Text files get a rendered JPEG preview and a fixed notice. Images are decoded by Magick.NET
    ''' into a JPEG preview, followed by their size, density and selected camera metadata.
    ''' </summary>
    Private Async Sub ViewImage_Click(sender As Object, e As EventArgs) Handles ViewImage.Click
        ' 检查ListView中是否有选中项
        If listViewFiles.SelectedItems.Count > 0 Then
            ' 获取选中的行
            Dim selectedItem As ListViewItem = listViewFiles.SelectedItems(0)
            Dim filePath As String = selectedItem.Tag.ToString()
            Dim fileName As String = System.IO.Path.GetFileName(filePath)

            ' 检查viewForm是否已经打开
            Try
                If viewForm IsNot Nothing AndAlso Not viewForm.IsDisposed Then
                    ' 如果viewForm已经打开，则激活它
                    viewForm.Activate()
                Else
                    ' 如果viewForm没有打开，则创建一个新的实例并显示
                    viewForm = New viewForm()
                    viewForm.Show()
                End If
                ' Panel1 shows while loading and is hidden once an image is placed.
                viewForm.Panel1.Visible = True

                ' The previous image is disposed before a new load so its memory is released, and
                ' GC.Collect then reclaims it right away.
                If viewForm.PictureBox1.Image IsNot Nothing Then
                    viewForm.PictureBox1.Image.Dispose()
                    viewForm.PictureBox1.Image = Nothing
                    GC.Collect()
                End If

                viewForm.Text = $"图片预览 - {fileName}"

                ' 显示加载动画
                viewForm.isLoading = True
                viewForm.Label2.Visible = False

                ' 异步加载图片
                viewForm.cts = New CancellationTokenSource()

                ' viewForm.cts gets a new source for each preview, and cancelling it stops the
                ' checks inside the task. Passing the token to Task.Run only keeps the task from
                ' starting when the token is already cancelled.
                Await Task.Run(Sub()
                                   Dim outputFormat As MagickFormat
                                   If viewForm.IsDisposed OrElse viewForm.cts.Token.IsCancellationRequested Then
                                       Exit Sub
                                   End If

                                   If filePath.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                                       ' 标记为文本文件

                                       viewForm.Invoke(Sub() viewForm.UiLabel1.Text = "当前正在预览文本文档，预览时渲染的清晰度远会低于实际输出清晰度，文本文档默认输出DPI分辨率为300，如果文本文档选择的DPI低于150，可能会不够清晰")
                                       ' 这里可以直接处理文本文件，而不需要调整尺寸
                                       viewForm.Invoke(Sub() viewForm.UiTextBox1.Text = "文本文档无图片参数信息")


                                       Dim text As String = DetectAndReadText(filePath)

                                       Dim fontSize As Single = 12

                                       Dim font As New Font("Arial", fontSize)

                                       Dim textSize As SizeF

                                       ' Unlike conversion, no resolution is set here, so the text
                                       ' is measured and drawn at the bitmap's default resolution
                                       ' rather than at the output dpi.
                                       Using dummyImage As New Bitmap(1, 1)
                                           Using g As Graphics = Graphics.FromImage(dummyImage)
                                               textSize = g.MeasureString(text, font)
                                           End Using
                                       End Using

                                       Dim margin As Integer = 20
                                       Using textImage As New Bitmap(CInt(textSize.Width) + margin, CInt(textSize.Height) + margin)
                                           Using g As Graphics = Graphics.FromImage(textImage)
                                               g.Clear(Color.White)
                                               g.DrawString(text, font, Brushes.Black, New PointF(CSng(margin / 2), CSng(margin / 2)))

                                           End Using
                                           font.Dispose()

                                           Using ms As New MemoryStream()
                                               textImage.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                               ' 将内存流位置设置为0
                                               ms.Position = 0
                                               ' The image reads its stream for as long as it lives, so it gets its own copy.
                                               Dim previewImage As Image = Image.FromStream(New MemoryStream(ms.ToArray()))
                                               ' 更新UI线程
                                               If viewForm.IsDisposed OrElse viewForm.cts.Token.IsCancellationRequested Then
                                                   Exit Sub
                                               End If

                                               viewForm.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub()
                                                                                                               If viewForm.IsDisposed Then Exit Sub
                                                                                                               viewForm.PictureBox1.Image = previewImage
                                                                                                               viewForm.Panel1.Visible = False

                                                                                                               ' Fits the picture box to its parent while keeping
                                                                                                               ' the image's proportions, then centres it. Example:
                                                                                                               ' a 1600x900 image in an 800x600 parent gets 800x450
                                                                                                               ' at (0, 75), and a 600x1200 image gets 300x600 at
                                                                                                               ' (250, 0).
                                                                                                               Dim aspectRatio As Single = CSng(previewImage.Width) / CSng(previewImage.Height)
                                                                                                               If previewImage.Width > previewImage.Height Then
                                                                                                                   ' 宽度大于高度的情况
                                                                                                                   viewForm.PictureBox1.Size = New Size(viewForm.PictureBox1.Parent.Width, CInt(viewForm.PictureBox1.Parent.Width / aspectRatio))
                                                                                                               Else
                                                                                                                   ' 高度大于或等于宽度的情况
                                                                                                                   viewForm.PictureBox1.Size = New Size(CInt(viewForm.PictureBox1.Parent.Height * aspectRatio), viewForm.PictureBox1.Parent.Height)
                                                                                                               End If
                                                                                                               ' 设置 PictureBox 位置
                                                                                                               viewForm.PictureBox1.Location = New Point((viewForm.PictureBox1.Parent.Width - viewForm.PictureBox1.Width) \ 2, (viewForm.PictureBox1.Parent.Height - viewForm.PictureBox1.Height) \ 2)

                                                                                                               ' 设置 PictureBox 的显示方式为 Zoom
                                                                                                               viewForm.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                                                                                               viewForm.PictureBox1.Cursor = Cursors.Hand

                                                                                                           End Sub))
                                           End Using
                                       End Using
                                   Else
                                       ' 标记为图片文件

                                       viewForm.Invoke(Sub() viewForm.UiLabel1.Text = "预览图片时的渲染格式、清晰度、尺寸等并非实际输出效果，实际输出格式和清晰度以设置为准")

                                       ' 预览时使用的格式
                                       outputFormat = MagickFormat.Jpg

                                       viewForm.Invoke(Sub() viewForm.UiTextBox1.Text = "图片信息加载中...")
                                       ' 读取类型
                                       Dim readPath As String = filePath
                                       ' 使用Magick.NET库加载图片
                                       Using sourceImage As New MagickImage()
                                           ' 读取图片文件
                                           sourceImage.Read(readPath)


                                           ' 将图片数据写入内存流
                                           Using ms As New MemoryStream()
                                               ' Every source format is re-encoded as JPEG in
                                               ' memory for display, so transparency in the preview
                                               ' can differ from the real output.
                                               sourceImage.Write(ms, outputFormat)
                                               ' 将内存流位置设置为0
                                               ms.Position = 0
                                               ' The image reads its stream for as long as it lives, so it gets its own copy.
                                               Dim imageResult As Image = Image.FromStream(New MemoryStream(ms.ToArray()))
                                               ' 更新UI线程
                                               If viewForm.IsDisposed OrElse viewForm.cts.Token.IsCancellationRequested Then
                                                   Exit Sub
                                               End If

                                               viewForm.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub()
                                                                                                               If viewForm.IsDisposed Then Exit Sub
                                                                                                               viewForm.PictureBox1.Image = imageResult
                                                                                                               viewForm.Panel1.Visible = False

                                                                                                               ' 计算长宽比并重新调整控件大小
                                                                                                               Dim aspectRatio As Single = CSng(imageResult.Width) / CSng(imageResult.Height)
                                                                                                               ' Uses the same fit-and-centre rule as the text
                                                                                                               ' preview.
                                                                                                               If imageResult.Width > imageResult.Height Then
                                                                                                                   ' 宽度大于高度的情况
                                                                                                                   viewForm.PictureBox1.Size = New Size(viewForm.PictureBox1.Parent.Width, CInt(viewForm.PictureBox1.Parent.Width / aspectRatio))
                                                                                                               Else
                                                                                                                   ' 高度大于或等于宽度的情况
                                                                                                                   viewForm.PictureBox1.Size = New Size(CInt(viewForm.PictureBox1.Parent.Height * aspectRatio), viewForm.PictureBox1.Parent.Height)
                                                                                                               End If

                                                                                                               ' 设置 PictureBox 位置
                                                                                                               viewForm.PictureBox1.Location = New Point((viewForm.PictureBox1.Parent.Width - viewForm.PictureBox1.Width) \ 2, (viewForm.PictureBox1.Parent.Height - viewForm.PictureBox1.Height) \ 2)

                                                                                                               ' 设置 PictureBox 的显示方式为 Zoom
                                                                                                               viewForm.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                                                                                               viewForm.PictureBox1.Cursor = Cursors.Hand

                                                                                                           End Sub))

                                           End Using

                                           ' 检查窗体是否已经被销毁或取消加载
                                           If viewForm.IsDisposed Then Exit Sub

                                           ' 加载成功后，获取图片信息并显示在UiTextBox1中
                                           Dim imageInfo As New StringBuilder()

                                           ' The file is opened a second time to read its pixel
                                           ' size and density for the info text, after the preview
                                           ' has been handed to the window.
                                           Using imageInfoReader As New MagickImage(filePath)
                                               ' 获取宽度和高度
                                               Dim width As Integer = CInt(imageInfoReader.Width)
                                               Dim height As Integer = CInt(imageInfoReader.Height)

                                               ' 获取分辨率
                                               Dim horizontalResolution As Single = CSng(imageInfoReader.Density.X)
                                               Dim verticalResolution As Single = CSng(imageInfoReader.Density.Y)

                                               ' 将信息添加到 StringBuilder
                                               imageInfo.AppendLine($"图片宽度: {width} 像素")
                                               imageInfo.AppendLine($"图片高度: {height} 像素")
                                               imageInfo.AppendLine($"水平分辨率: {horizontalResolution} 像素")
                                               imageInfo.AppendLine($"垂直分辨率: {verticalResolution} 像素")
                                           End Using

                                           ' 检查窗体是否已经被销毁或取消加载
                                           If viewForm.IsDisposed Then Exit Sub

                                           ' MetadataExtractor returns one directory per metadata
                                           ' block, and the tags of all of them are scanned.
                                           Dim directories As IEnumerable(Of MetadataExtractor.Directory) = ImageMetadataReader.ReadMetadata(filePath)

                                           ' 定义要显示的参数及其中文名称的字典
                                           Dim keyMappings As New Dictionary(Of String, String) From {
                                               {"Make", "相机品牌"},
                                               {"Model", "相机型号"},
                                               {"Camera Serial Number", "相机序列号"},
                                               {"Exposure Time", "快门时间"},
                                               {"F Number", "光圈"},
                                               {"ISO Speed Ratings", "ISO感光度"},
                                               {"Date/Time Original", "原始拍摄日期"},
                                               {"Lens Model", "镜头型号"},
                                               {"Focal Length", "焦距"},
                                               {"Focal Length 35", "35mm等效焦距"},
                                               {"AF Type", "自动对焦类型"},
                                               {"F-Number", "光圈"},
                                               {"White Balance", "白平衡"},
                                               {"Flash", "闪光灯"},
                                               {"Exposure Bias Value", "曝光补偿"},
                                               {"Max Aperture Value", "最大光圈值"},
                                               {"Metering Mode", "测光模式"},
                                               {"Exposure Program", "曝光程序"},
                                               {"Color Space", "色彩空间"}
                                           }

                                           ' 定义需要替换的值及其替换后的值的字典
                                           Dim valueMappings As New Dictionary(Of String, String) From {
                                               {"Flash did not fire", "未闪光"},
                                               {"Flash did not fire, auto", "自动闪光灯,未闪光"},
                                               {"Flash fired, auto", "自动闪光灯,闪光"},
                                               {"Unknown", "未知"},
                                               {"AUTO", "自动"},
                                               {"Multi-segment", "多分区/矩阵测光"},
                                               {"Center-weighted", "中央重点/中央权衡测光"},
                                               {"Center weighted average", "中央重点/中央权衡测光"},
                                               {"Spot", "点测光"},
                                               {"Daylight", "日光"},
                                               {"AWB", "自动"},
                                               {"Cloudy", "阴天"},
                                               {"Incandescent", "白炽灯"},
                                               {"Flourescet", "荧光灯"},
                                               {"Flash", "闪光"},
                                               {"Shade", "阴影"},
                                               {"Manual", "手动"},
                                               {"Manual control", "手动"},
                                               {"Aperture Priority", "光圈优先"},
                                               {"Shutter Priority", "快门优先"},
                                               {"Shutter priority", "快门优先"},
                                               {"Program", "程序自动"},
                                               {"Program normal", "程序自动"},
                                               {"Fine Weather", "晴天"},
                                               {"Aperture priority", "光圈优先"},
                                               {"Unknown (0)", "未知(0)"},
                                               {"Flash fired, auto, red-eye reduction", "自动闪光灯,闪光,防红眼"},
                                               {"Flash fired", "闪光"},
                                               {"Evaluative", "评价测光/分区式综合测光"},
                                               {"Flash fired, return detected, auto", "自动闪光灯,闪光,检测到返信号"},
                                               {"SUNNY", "晴天"},
                                               {"Day White Fluorescent", "日光白荧光"},
                                               {"DAY WHITE FL", "日光白荧光"},
                                               {"Average", "平均测光"}
                                           }

                                           ' Only tags whose English name is a key of keyMappings
                                           ' are shown, under their Chinese label. 'F Number' and
                                           ' 'F-Number' both map to the same label.
                                           Dim parameterSet As New HashSet(Of String)(keyMappings.Keys)

                                           ' 存储符合条件的参数
                                           Dim applicableParameters As New List(Of String)()

                                           ' 遍历所有的元数据目录和标签
                                           For Each directory In directories
                                               For Each tag As MetadataExtractor.Tag In directory.Tags
                                                   Dim tagName As String = tag.Name
                                                   Dim tagDescription As String = tag.Description

                                                   ' 检查标签名称（Key）是否在需要替换的参数集合中
                                                   If parameterSet.Contains(tagName) Then
                                                       ' 检查并替换标记名称（Key）
                                                       If keyMappings.ContainsKey(tagName) Then
                                                           tagName = keyMappings(tagName)
                                                       End If

                                                       ' 检查并替换标记描述（Value）
                                                       If valueMappings.ContainsKey(tagDescription) Then
                                                           ' A description is replaced only on an exact,
                                                           ' case-sensitive match of the whole text, so each
                                                           ' spelling needs its own entry, as with 'Shutter
                                                           ' Priority' and 'Shutter priority'.
                                                           tagDescription = valueMappings(tagDescription)
                                                       End If

                                                       ' A tag name found in several directories yields one
                                                       ' line for each of them.
                                                       applicableParameters.Add($"{tagName} = {tagDescription}")
                                                   End If
                                               Next
                                           Next

                                           ' 构建显示文本
                                           For Each param In applicableParameters
                                               imageInfo.AppendLine(param)
                                           Next

                                           ' 检查窗体是否已经被销毁或取消加载
                                           If viewForm.IsDisposed Then Exit Sub

                                           ' 更新 viewForm.UiTextBox1 的文本
                                           viewForm.Invoke(Sub()
                                                               ' The box gets a fixed maximum width and no height
                                                               ' limit (0). The text is then measured with word
                                                               ' wrapping at that width, and the height plus 5
                                                               ' pixels fits the wrapped text.
                                                               viewForm.UiTextBox1.Text = imageInfo.ToString().Trim()

                                                               Dim textWidth As Integer = viewForm.UiTextBox1.Width
                                                               viewForm.UiTextBox1.MaximumSize = New Size(textWidth, 0)

                                                               ' 检查窗体是否已经被销毁或取消加载
                                                               If viewForm.IsDisposed Then Exit Sub

                                                               Dim calculatedHeight As Size = TextRenderer.MeasureText(viewForm.UiTextBox1.Text, viewForm.UiTextBox1.Font, viewForm.UiTextBox1.MaximumSize, TextFormatFlags.WordBreak)

                                                               ' 检查窗体是否已经被销毁或取消加载
                                                               If viewForm.IsDisposed Then Exit Sub

                                                               viewForm.UiTextBox1.Height = calculatedHeight.Height + 5
                                                           End Sub)

                                       End Using
                                   End If

                               End Sub, viewForm.cts.Token)


            Catch ex As OperationCanceledException
            Catch ex As Exception
                ' 处理后台加载失败的情况
                viewForm.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub()
                                                                                ' BeginInvoke queues this until the current handler
                                                                                ' finishes. It therefore runs after the Finally
                                                                                ' below, so Label2 ends up visible on failure even
                                                                                ' though Finally hides it. After the Await the
                                                                                ' Finally itself runs on the UI thread, so it
                                                                                ' touches the controls directly.
                                                                                viewForm.Label2.Visible = True
                                                                            End Sub))
            Finally
                ' 隐藏加载动画并重新启用控件
                viewForm.isLoading = False
                viewForm.Label2.Visible = False
            End Try
        Else
            ' 提示用户选择一行图片
            ShowInfoMessage("请选择图片进行预览")
            ' With no row selected, only the short-lived hint is shown.
            UpdateLabel6Position()
        End If
    End Sub

End Class
