' Batch-compresses the images in a chosen folder tree to JPEG, either to a fixed size in KB or to
' a percentage of each source's size. Results go under an output folder that mirrors the source
' subfolders. The start button checks the folders and inputs, collects the image files and awaits
' one of two worker methods on a background task. Each worker loads a file, works out its output
' path, searches a JPEG quality with CompressImageToSize, writes the result and marshals progress
' back to the form. The click handler, the workers and the closing handler share
' cancellationTokenSource, taskRunning and failedCount, and the closing handler cancels a running
' job.
Imports ImageMagick
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Stream = System.IO.Stream
Imports System.Drawing

Public Class CompressImage
    ''' <summary>
    ''' Created anew for each run in RoundedButton2_Click. FormClosing cancels it, which makes the
    ''' worker loop throw OperationCanceledException at its next file.
    ''' </summary>
    Dim cancellationTokenSource As Threading.CancellationTokenSource
    ''' <summary>
    ''' True from just before the workers are awaited until the click handler's Finally. FormClosing
    ''' asks for confirmation only while it is set.
    ''' </summary>
    Dim taskRunning As Boolean = False
    ''' <summary>
    ''' Written from the background worker and read on the UI thread after the Await. Each run
    ''' resets it to 0 before its first file, so the completion message reports only that run's
    ''' failures.
    ''' </summary>
    Dim failedCount As Integer

    ''' <summary>
    ''' Fills the source-folder box. A cancelled dialog leaves the current text unchanged.
    ''' </summary>
    Private Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Dim folderDialog As New FolderBrowserDialog
        If folderDialog.ShowDialog = DialogResult.OK Then
            TextBox1.Text = folderDialog.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Searches the JPEG quality by bisection between 10 and 100 so the encoded size lands within
    ''' 0.1% of targetSizeKB. Each pass encodes into memory only to measure the size, and nothing is
    ''' written to disk here. The caller passes quality in as 100 and reads the chosen value back
    ''' through ByRef. The image is left set to JPEG at that quality, ready for the caller's Write.
    ''' </summary>
    Private Sub CompressImageToSize(image As MagickImage, targetSizeKB As Integer, ByRef quality As Integer)
        Dim qualityMin As Integer = 10 ' Minimum quality to start the search
        Dim qualityMax As Integer = 100 ' Maximum quality to start the search
        ' Example: a target of 200 KB gives 204800 * 0.001 = 204.8, stored as 205 bytes. A result
        ' between 204595 and 205005 bytes therefore ends the search.
        Dim margin As Long = targetSizeKB * 1024 * 0.001 ' 0.1% margin
        Dim resultSize As Long
        ' Step size taken from NumericUpDown1. A too-large result lowers the ceiling to quality
        ' minus this step, and a too-small one raises the floor to quality plus it. The loop stops
        ' once the range is no wider than the step.
        Dim qualityMinMax As Integer = Convert.ToInt32(NumericUpDown1.Value)

        Dim attempts As Integer = 0
        ' Caps the number of encodes per image at 50, whatever the step.
        Dim maxAttempts As Integer = 50 ' Prevent infinite loop

        Do
            ' The format is set on every pass, so the measured size is the JPEG size even when the
            ' source was PNG, TIFF or BMP.
            image.Format = MagickFormat.Jpeg
            image.Quality = quality

            Using resultStream As New MemoryStream()
                image.Write(resultStream)
                resultSize = resultStream.Length
            End Using

            ' Trace with a 200 KB target and step 5: quality 100 is too big, so the max becomes 95
            ' and the next try is (10 + 95) \ 2 = 52. If 52 is then too small, the min becomes 57
            ' and the next try is (57 + 95) \ 2 = 76.
            If resultSize > targetSizeKB * 1024 + margin Then
                qualityMax = quality - qualityMinMax
            ElseIf resultSize < targetSizeKB * 1024 - margin Then
                qualityMin = quality + qualityMinMax
            Else
                ' Within the margin, the tested quality is kept as it is.
                Exit Do
            End If

            ' The \ operator is integer division, so the midpoint rounds down. When the loop ends
            ' on range or attempt count, the quality kept is this last midpoint.
            quality = (qualityMin + qualityMax) \ 2
            attempts += 1

        Loop While qualityMax - qualityMin > qualityMinMax And attempts < maxAttempts

        ' Final quality setting
        image.Quality = quality
    End Sub

    ''' <summary>
    ''' Centres Label2 under RoundedButton2 with a 5-pixel gap. The / divisions yield Doubles that
    ''' are rounded back to Integer on assignment. Example: a button with Left 100 and Width 120
    ''' gives centerX 160, so an 80-wide label gets Left 120.
    ''' </summary>
    Private Sub UpdateLabel2Position()
        Dim centerX As Integer = RoundedButton2.Left + RoundedButton2.Width / 2
        Label2.Left = centerX - Label2.Width / 2
        Label2.Top = RoundedButton2.Bottom + 5 ' Adjust the vertical position
    End Sub

    Private Sub CompressImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts with the folder currently entered in Form1's TextBox1, read through Form1's
        ' default instance.
        TextBox1.Text = Form1.TextBox1.Text
    End Sub

    ''' <summary>
    ''' While a job runs, the user is asked before closing, and No sets e.Cancel so the form stays
    ''' open. Yes cancels the token, then blocks the UI thread until the 500 ms delay, or the task
    ''' that waits on it, completes.
    ''' </summary>
    Private Sub CompressImage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If taskRunning Then
            Dim result As DialogResult = MessageBox.Show("任务进行中，是否关闭？", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                Try
                    cancellationTokenSource?.Cancel()

                    ' Wait for the task to complete up to 500 milliseconds
                    Dim waitTask = Threading.Tasks.Task.Delay(500)
                    Dim completedTask = Threading.Tasks.Task.WhenAny(waitTask, Threading.Tasks.Task.Run(Sub()
                                                                                                            Try
                                                                                                                waitTask.Wait()
                                                                                                            Catch ex As Exception
                                                                                                            End Try
                                                                                                        End Sub))

                    ' Wait for the first task to finish
                    completedTask.Wait()

                    ' The close is queued with BeginInvoke so it runs after this FormClosing
                    ' handler returns. The Finally below disposes the form right after the close
                    ' is queued.
                    Me.BeginInvoke(Sub()
                                       Try
                                           Me.Close()
                                       Catch ex As Exception
                                       Finally
                                           Me.Dispose()
                                       End Try
                                   End Sub)
                Catch ex As Exception
                Finally
                    Me.Dispose()
                End Try
            Else
                e.Cancel = True
            End If
        Else
            ' With no job running, the form is disposed as it closes.
            Me.Dispose()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' CheckBox1 and CheckBox2 exclude each other: checking one clears the other, but both may
        ' end up unchecked. The start button treats that as size mode, because only CheckBox2
        ' selects percentage mode.
        If CheckBox1.Checked Then
            CheckBox2.Checked = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            CheckBox1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Each output keeps the source's subfolder under savePath and its base name. A source in
    ''' sharedNames keeps its extension as well (a.png gives a.png.jpg), so no output overwrites
    ''' another. The subfolder is created here.
    ''' </summary>
    Private Function OutputFilePath(file As String, sharedNames As HashSet(Of String), imagePath As String, savePath As String) As String
        ' Example: with in\a.jpg and in\a.png both present, each is in sharedNames, so they become
        ' a.jpg.jpg and a.png.jpg. A lone in\b.png becomes b.jpg.
        Dim targetFileName = If(sharedNames.Contains(file), Path.GetFileName(file), Path.GetFileNameWithoutExtension(file)) & ".jpg"
        ' Strips the imagePath prefix and any leading separator to get the path relative to the
        ' source root. For imagePath "in" and file in\sub\c.bmp this leaves sub\c.bmp, so the
        ' output goes to savePath\sub\c.jpg. The file paths come from Directory.GetFiles on
        ' imagePath and so begin with it.
        Dim targetFilePath = Path.Combine(savePath, Path.GetDirectoryName(file.Substring(imagePath.Length).TrimStart(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)), targetFileName)
        ' CreateDirectory does nothing when the folder already exists, so it can be called for
        ' every file.
        Directory.CreateDirectory(Path.GetDirectoryName(targetFilePath))
        Return targetFilePath
    End Function

    ''' <summary>
    ''' Percentage mode: each file's target size is its own size in KB scaled by percentage,
    ''' followed by the same per-file steps as the size worker. The work runs on a thread-pool task.
    ''' Passing the token to Task.Run also cancels a job that has not started yet.
    ''' </summary>
    Private Async Function CompressImagesByPercentageAsync(files As List(Of String), percentage As Integer, imagePath As String, savePath As String, cancellationToken As Threading.CancellationToken) As Threading.Tasks.Task
        Await Threading.Tasks.Task.Run(Sub()
                                           Dim processedCount As Integer = 0
                                           failedCount = 0
                                           ' Sources that share a base name with another source in
                                           ' the same folder (a.jpg and a.png).
                                           Dim sharedNames = New HashSet(Of String)(files.GroupBy(Function(f) Path.ChangeExtension(f, Nothing), StringComparer.OrdinalIgnoreCase).Where(Function(g) g.Count() > 1).SelectMany(Function(g) g))
                                           For Each file In files
                                               ' This check sits outside the per-file Try, so
                                               ' cancellation is not counted as a failure. It ends
                                               ' the loop and surfaces at the caller's Await as
                                               ' OperationCanceledException.
                                               cancellationToken.ThrowIfCancellationRequested()
                                               Dim image As MagickImage = Nothing
                                               Try
                                                   Using fileStream As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                                                       image = New MagickImage(fileStream)
                                                   End Using

                                                   ' Generate new file path with .jpg extension
                                                   Dim targetFilePath = OutputFilePath(file, sharedNames, imagePath, savePath)

                                                   ' Get original file size in KB
                                                   Dim originalFileSizeKB As Integer = New FileInfo(file).Length / 1024

                                                   ' Calculate target size in KB
                                                   Dim targetFileSizeKB As Integer = originalFileSizeKB * (percentage / 100)

                                                   ' Compress image to target file size
                                                   Dim quality = 100
                                                   ' Example: a 500 KB source at 30% gives a 150 KB
                                                   ' target; percentage / 100 is floating-point
                                                   ' division, so 30 becomes 0.3. The KB value is the
                                                   ' byte length divided by 1024 and rounded to
                                                   ' Integer, so 1535 bytes counts as 1 KB and 1537
                                                   ' bytes as 2 KB.
                                                   CompressImageToSize(image, targetFileSizeKB, quality)

                                                   ' Save the compressed image
                                                   Using outputStream As New IO.FileStream(targetFilePath, IO.FileMode.Create, IO.FileAccess.Write)
                                                       ' Writes the image in the state CompressImageToSize
                                                       ' left it, encoding it at the chosen quality.
                                                       ' FileMode.Create overwrites an existing output of
                                                       ' the same name.
                                                       image.Write(outputStream)
                                                   End Using

                                                   ' Update UI
                                                   If Me.IsHandleCreated Then
                                                       ' Invoke runs on the UI thread and waits for it, so
                                                       ' the label reads processedCount before the
                                                       ' increment below. The IsHandleCreated check skips
                                                       ' the update once the form's handle is gone.
                                                       Me.Invoke(Sub()
                                                                     ' Update progress
                                                                     CustomProgressBar1.Value = processedCount + 1
                                                                     Label2.Text = $"已处理{processedCount + 1}张，共{files.Count}张"
                                                                 End Sub)
                                                   End If
                                                   ' A file that throws is skipped and counted in
                                                   ' failedCount, which the completion message reports.
                                                   ' processedCount is not advanced, so the progress
                                                   ' shown can stay below the total.
                                                   processedCount += 1
                                               Catch ex As Exception
                                                   failedCount += 1
                                               Finally
                                                   ' Runs on success and failure alike, so an image
                                                   ' that was loaded before an exception is still
                                                   ' disposed.
                                                   image?.Dispose() ' Ensure image is disposed properly
                                               End Try

                                           Next
                                       End Sub, cancellationToken)
    End Function

    ''' <summary>
    ''' Fixed-size mode: every file gets the same targetSizeKB. Otherwise it matches the percentage
    ''' worker, including naming, cancellation and progress handling.
    ''' </summary>
    Private Async Function CompressImagesToSizeAsync(files As List(Of String), targetSizeKB As Integer, imagePath As String, savePath As String, cancellationToken As Threading.CancellationToken) As Threading.Tasks.Task
        Await Threading.Tasks.Task.Run(Sub()
                                           Dim processedCount As Integer = 0
                                           failedCount = 0
                                           ' Sources that share a base name with another source in
                                           ' the same folder (a.jpg and a.png).
                                           Dim sharedNames = New HashSet(Of String)(files.GroupBy(Function(f) Path.ChangeExtension(f, Nothing), StringComparer.OrdinalIgnoreCase).Where(Function(g) g.Count() > 1).SelectMany(Function(g) g))
                                           For Each file In files
                                               cancellationToken.ThrowIfCancellationRequested()
                                               Dim image As MagickImage = Nothing
                                               Try
                                                   Using fileStream As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                                                       image = New MagickImage(fileStream)
                                                   End Using

                                                   ' Generate new file path with .jpg extension
                                                   Dim targetFilePath = OutputFilePath(file, sharedNames, imagePath, savePath)

                                                   ' Compress image to target file size
                                                   Dim quality = 100
                                                   CompressImageToSize(image, targetSizeKB, quality)

                                                   ' Save the compressed image
                                                   Using outputStream As New IO.FileStream(targetFilePath, IO.FileMode.Create, IO.FileAccess.Write)
                                                       image.Write(outputStream)
                                                   End Using

                                                   ' Update UI
                                                   If Me.IsHandleCreated Then
                                                       Me.Invoke(Sub()
                                                                     ' Update progress
                                                                     CustomProgressBar1.Value = processedCount + 1
                                                                     Label2.Text = $"已处理{processedCount + 1}张，共{files.Count}张"
                                                                 End Sub)
                                                   End If
                                                   ' A file that throws is skipped and counted in
                                                   ' failedCount, which the completion message reports.
                                                   ' processedCount is not advanced, so the progress
                                                   ' shown can stay below the total.
                                                   processedCount += 1
                                               Catch ex As Exception
                                                   failedCount += 1
                                               Finally
                                                   image?.Dispose() ' Ensure image is disposed properly
                                               End Try
                                           Next
                                       End Sub, cancellationToken)
    End Function

    ''' <summary>
    ''' Runs a job. It chooses and checks the output folder, checks the source folder, gathers the
    ''' images and validates the mode's number. It then locks the UI and awaits the chosen worker.
    ''' Every early exit happens before taskRunning is set, so a rejected start leaves the form
    ''' closable without a prompt.
    ''' </summary>
    Private Async Sub RoundedButton2_Click(sender As Object, e As EventArgs) Handles RoundedButton2.Click
        Dim imagePath As String = TextBox1.Text
        Dim outputPath As String

        ' Form1.UiCheckBox2 selects a fixed ImageTools folder under the user's Documents folder.
        ' Otherwise, the folder typed in Form1.UiTextBox1 is used.
        If Form1.UiCheckBox2.Checked Then
            outputPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ImageTools")
        Else
            If String.IsNullOrWhiteSpace(Form1.UiTextBox1.Text) Then
                MessageBox.Show("输出目录为空", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' When the setting is missing, Form1 is restored and shown on the tab at index 3
                ' so the user can enter it.
                Form1.TabControl1.SelectedIndex = 3  ' Switch to the fourth tab page
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Exit Sub
            End If
            outputPath = Form1.UiTextBox1.Text
            ' Only the parent of the output folder has to exist, because the folder itself is
            ' created below.
            If Not Directory.Exists(Path.GetDirectoryName(outputPath)) Then
                MessageBox.Show("无效的保存目录", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form1.TabControl1.SelectedIndex = 3  ' Switch to the fourth tab page
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Exit Sub
            End If
        End If

        ' Ensure output directory exists
        If Not Directory.Exists(outputPath) Then
            Directory.CreateDirectory(outputPath)
        End If

        If String.IsNullOrEmpty(imagePath) OrElse Not Directory.Exists(imagePath) Then
            MessageBox.Show("无效的文件夹目录。")
            Return
        End If

        ' Check if the image folder is the same as the output path
        If imagePath.Equals(outputPath, StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show("不能选择软件输出目录。")
            TextBox1.Clear()
            Return
        End If

        ' Get all image files in the directory, including subdirectories
        Dim imageFiles = Directory.GetFiles(imagePath, "*.*", SearchOption.AllDirectories).ToList()

        ' Filter the list of image files based on allowed formats
        Dim allowedFormats As String() = {".jpg", ".jpeg", ".png", ".tiff", ".bmp"}
        ' When the output folder lies inside the image folder, the files in it (earlier outputs)
        ' are left out, so they are not compressed again.
        Dim outputFolder = Path.GetFullPath(outputPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' Both paths are normalised and given one trailing separator, so a sibling folder such as
        ' in2 is not taken as lying inside in.
        Dim outputInside = outputFolder.StartsWith(Path.GetFullPath(imagePath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        ' Extension matching is case-insensitive through ToLower, and extensions outside
        ' allowedFormats are dropped.
        imageFiles = imageFiles.Where(Function(file) allowedFormats.Contains(Path.GetExtension(file).ToLower()) AndAlso Not (outputInside AndAlso Path.GetFullPath(file).StartsWith(outputFolder, StringComparison.OrdinalIgnoreCase))).ToList()

        If imageFiles.Count = 0 Then
            MessageBox.Show("没有找到有效的图像文件。")
            Return
        End If

        Dim isPercentage As Boolean = CheckBox2.Checked
        Dim percentage As Integer = 0
        Dim targetFileSize As Integer = 0

        If isPercentage Then
            ' The percentage must parse and lie between 1 and 100. Size mode only requires
            ' TextBox2 to parse as an Integer.
            If Not Integer.TryParse(TextBox3.Text, percentage) OrElse percentage <= 0 OrElse percentage > 100 Then
                MessageBox.Show("无效的压缩百分比。")
                Return
            End If
        Else
            If Not Integer.TryParse(TextBox2.Text, targetFileSize) Then
                MessageBox.Show("无效的输出文件大小。")
                Return
            End If
        End If

        ' Disable UI elements while processing
        CustomProgressBar1.Visible = True
        RoundedButton2.Text = "正在处理..."
        GroupBox1.Enabled = False
        Label2.Visible = True
        ' The bar's Maximum equals the file count, matching the processedCount + 1 values the
        ' workers assign.
        CustomProgressBar1.Maximum = imageFiles.Count
        Label2.Text = $"已处理0张，共{imageFiles.Count}张"

        ' Update Label2 position dynamically
        UpdateLabel2Position()

        ' Create a new CancellationTokenSource
        cancellationTokenSource = New Threading.CancellationTokenSource()
        ' Set only after all validation, right before the Await, so FormClosing prompts only
        ' during an actual run.
        taskRunning = True

        Try
            If isPercentage Then
                Await CompressImagesByPercentageAsync(imageFiles, percentage, imagePath, outputPath, cancellationTokenSource.Token)
            Else
                Await CompressImagesToSizeAsync(imageFiles, targetFileSize, imagePath, outputPath, cancellationTokenSource.Token)
            End If

            ' Reached only when the worker finished without cancellation. The message adds the
            ' failure count when failedCount is above 0 and offers to open the output folder.
            Dim result As DialogResult = MessageBox.Show(If(failedCount > 0, $"处理完成，{failedCount}张处理失败，是否打开文件夹？", "处理完成，是否打开文件夹？"), "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            If result = DialogResult.Yes Then
                ' Opens outputPath in Windows Explorer.
                Process.Start("explorer.exe", outputPath)
            End If
        Catch ex As OperationCanceledException
            ' Task was canceled, no need to show a message
        Catch ex As Exception
            ' Any other exception that escapes the worker outside the per-file Try is shown as an
            ' error message.
            MessageBox.Show("发生错误：" & ex.Message)
        Finally
            ' Restores the UI whether the run finished, was cancelled or failed. Label2 keeps its
            ' last progress text.
            RoundedButton2.Text = "开始压缩"
            GroupBox1.Enabled = True
            taskRunning = False
            CustomProgressBar1.Visible = False
        End Try
    End Sub
End Class
