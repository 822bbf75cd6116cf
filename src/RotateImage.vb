' Batch-rotates or mirrors every image under a chosen folder with ImageMagick and writes the
' results under an output folder, keeping the same subfolder layout. The start button checks the
' input folder, the output folder (taken from settings on Form1) and the rotation choice. It then
' filters the files and awaits RotateImagesAsync, which processes them one by one on a worker
' thread. That loop reads the radio buttons for each file, reports progress to the progress bar
' and Label3 through Invoke, and counts failures in the shared failedCount.
' cancellationTokenSource and taskRunning are shared with FormClosing, which asks before closing
' and, on Yes, requests cancellation of an active run.
Imports System.IO
Imports System.Threading
Imports ImageMagick

Public Class RotateImage
    ''' <summary>
    ''' The chosen folder goes into TextBox1, which the start button reads as the input folder.
    ''' </summary>
    Private Sub RoundedButton2_Click(sender As Object, e As EventArgs) Handles RoundedButton2.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog = DialogResult.OK Then
            TextBox1.Text = fbd.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' The `/` gives a Double, which is rounded when assigned to Integer. Example: a button with
    ''' Left 100 and Width 120 has its center at 160, so an 80-wide label gets Left 120, placed 5
    ''' pixels below the button.
    ''' </summary>
    Private Sub UpdateLabel3Position()
        ' 将 Label3 的水平位置设置为 RoundedButton1 中心
        Dim buttonCenterX As Integer = RoundedButton1.Left + (RoundedButton1.Width / 2)
        Label3.Left = buttonCenterX - (Label3.Width / 2)

        ' 设置 Label3 的垂直位置为 RoundedButton1 下方
        Label3.Top = RoundedButton1.Bottom + 5
    End Sub
    Private Sub RotateImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pre-fills the input folder from Form1's TextBox1.
        TextBox1.Text = Form1.TextBox1.Text
    End Sub
    ''' <summary>
    ''' A new source is created for each run in RoundedButton1_Click; FormClosing cancels it.
    ''' </summary>
    Private cancellationTokenSource As CancellationTokenSource
    ''' <summary>
    ''' Set just before a run starts and cleared in that run's Finally block; FormClosing uses it to
    ''' decide whether to ask.
    ''' </summary>
    Private taskRunning As Boolean = False
    ''' <summary>
    ''' Reset by the worker loop at the start of each run, and read on the UI thread after the await
    ''' for the completion message.
    ''' </summary>
    Private failedCount As Integer
    Private Sub RotateImage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' With no run active, closing goes ahead directly; answering No sets e.Cancel so the form
        ' and the run stay alive.
        If taskRunning Then
            Dim result As DialogResult = MessageBox.Show("任务进行中，是否关闭？", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                Try
                    cancellationTokenSource?.Cancel()

                    ' Both tasks given to WhenAny end when the 500 ms delay ends, so anyTask.Wait
                    ' blocks the UI thread for about half a second after Cancel, giving the worker
                    ' time to reach its next token check.
                    Dim delayTask = Task.Delay(500)
                    Dim anyTask = Task.WhenAny(delayTask, Task.Run(Sub()
                                                                       Try
                                                                           delayTask.Wait
                                                                       Catch ex As Exception
                                                                       End Try
                                                                   End Sub))

                    anyTask.Wait()

                    ' BeginInvoke queues Close to run after this handler has returned, rather than
                    ' inside it.
                    Me.BeginInvoke(CType(Sub()
                                             Try
                                                 Me.Close()
                                             Catch ex As Exception

                                             Finally
                                                 Dispose()
                                             End Try
                                         End Sub, MethodInvoker))
                Catch ex As Exception
                    Return
                Finally
                    Dispose()
                End Try
            Else
                e.Cancel = True
            End If
        Else
            Dispose()
        End If
    End Sub

    Private Async Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Dim selectedPath As String = TextBox1.Text
        Dim savePath As String
        ' When UiCheckBox2 is checked, the output goes to Documents\ImageTools; otherwise it comes
        ' from Form1.UiTextBox1. If that text is empty or invalid, Form1 is brought forward on tab
        ' 3 so the user can fix it.
        If Form1.UiCheckBox2.Checked Then
            ' 使用默认路径
            savePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ImageTools")
        Else
            ' 使用输入框中的路径
            If String.IsNullOrWhiteSpace(Form1.UiTextBox1.Text) Then
                MessageBox.Show("输出目录为空", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form1.TabControl1.SelectedIndex = 3
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Return
            Else
                savePath = Form1.UiTextBox1.Text
            End If

            If Not Directory.Exists(Path.GetDirectoryName(savePath)) Then
                MessageBox.Show("无效的保存目录", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form1.TabControl1.SelectedIndex = 3
                Form1.WindowState = FormWindowState.Normal
                Form1.Show()
                Form1.BringToFront()
                Return
            End If
        End If
        If Not Directory.Exists(savePath) Then
            Directory.CreateDirectory(savePath)
        End If
        If String.IsNullOrEmpty(selectedPath) OrElse Not Directory.Exists(selectedPath) Then
            MessageBox.Show("无效的文件夹目录。")
            Return
        End If
        If selectedPath.Equals(savePath, StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show("不能选择软件输出目录。")
            TextBox1.Clear()
            Return
        End If
        ' The nine options are read again for each file inside the loop, so disabling GroupBox1
        ' during the run keeps them fixed.
        If Not (RadioButton1.Checked Or RadioButton2.Checked Or RadioButton3.Checked Or RadioButton4.Checked Or
                RadioButton5.Checked Or RadioButton6.Checked Or RadioButton7.Checked Or RadioButton8.Checked Or
                RadioButton9.Checked) Then
            MessageBox.Show("没有选择旋转方式。")
            Return
        End If
        ' Lists files in all subfolders; the extension check lowercases, so ".JPG" matches.
        Dim files = Directory.GetFiles(selectedPath, "*.*", SearchOption.AllDirectories).ToList()
        Dim imageExtensions = {".jpg", ".jpeg", ".png", ".tiff", ".bmp", ".ico"}
        ' When the output folder lies inside the input folder, the files in it (earlier outputs)
        ' are left out, so they are not turned again and written over themselves.
        Dim outputFolder = Path.GetFullPath(savePath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' Adding a separator before StartsWith keeps "C:\in2\out" from counting as inside "C:\in".
        Dim outputInside = outputFolder.StartsWith(Path.GetFullPath(selectedPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        files = files.Where(Function(f) imageExtensions.Contains(Path.GetExtension(f).ToLower()) AndAlso Not (outputInside AndAlso Path.GetFullPath(f).StartsWith(outputFolder, StringComparison.OrdinalIgnoreCase))).ToList()
        If files.Count = 0 Then
            MessageBox.Show("没有找到有效的图像文件。")
            Return
        End If
        CustomProgressBar1.Visible = True
        RoundedButton1.Text = "正在处理..."
        GroupBox1.Enabled = False
        ' One progress step per file that passed the filter.
        CustomProgressBar1.Maximum = files.Count
        Label3.Text = $"已处理0张，共{files.Count}张"
        UpdateLabel3Position()
        cancellationTokenSource = New CancellationTokenSource()
        taskRunning = True

        Try
            ' Execution resumes on the UI thread after the await, so the controls below are
            ' touched safely.
            Await RotateImagesAsync(files, selectedPath, savePath, cancellationTokenSource.Token)
            Dim result As DialogResult = MessageBox.Show(If(failedCount > 0, $"处理完成，{failedCount}张处理失败，是否打开文件夹？", "处理完成，是否打开文件夹？"), "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                Process.Start("explorer.exe", savePath)
            End If
        Catch ex As OperationCanceledException
        Catch ex As Exception
            ' Cancellation ends quietly through the empty Catch above; any other exception
            ' escaping the loop is shown here.
            MessageBox.Show("发生错误：" & ex.Message)
        Finally
            ' Restores the idle UI after success, cancellation or error alike.
            RoundedButton1.Text = "开始处理"
            GroupBox1.Enabled = True
            taskRunning = False
            CustomProgressBar1.Visible = False
        End Try
    End Sub

    Private Async Function RotateImagesAsync(files As List(Of String), selectedPath As String, savePath As String, cancellationToken As CancellationToken) As Task
        ' Passing the token to Task.Run means a token already cancelled before the task starts
        ' cancels it without running the loop.
        Await Task.Run(Sub()
                           Dim processedCount As Integer = 0
                           failedCount = 0
                           For Each file In files
                               ' Checked only between files, outside the per-file Try, so
                               ' cancellation escapes as OperationCanceledException, is not
                               ' counted as a failure, and a file already in progress still
                               ' finishes.
                               cancellationToken.ThrowIfCancellationRequested()
                               ' Kept as Nothing until a read succeeds, so the Finally block
                               ' disposes only an image that was actually created.
                               Dim image As MagickImage = Nothing
                               Try
                                   ' 以只读模式打开文件流
                                   Using fileStream As New FileStream(file, FileMode.Open, FileAccess.Read)
                                       ' 传入文件流到 MagickImage
                                       ' ImageMagick does not tell an icon by its content, so .ico
                                       ' files name their format.
                                       image = New MagickImage(fileStream, If(Path.GetExtension(file).ToLower() = ".ico", MagickFormat.Ico, MagickFormat.Unknown))
                                   End Using
                                   Dim fileName = Path.GetFileNameWithoutExtension(file)
                                   ' The extension is lowercased in the output name, so "x.JPG" is
                                   ' saved as "x.jpg".
                                   Dim extension = Path.GetExtension(file).ToLower()
                                   ' The subfolder under selectedPath is kept under savePath:
                                   ' "a\x.JPG" and "b\x.jpg" become savePath\a\x.jpg and
                                   ' savePath\b\x.jpg.
                                   Dim savePathWithExtension = Path.Combine(savePath, Path.GetDirectoryName(file.Substring(selectedPath.Length).TrimStart(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)), fileName & extension)
                                   ' Creates the mirrored subfolder; this does nothing if it
                                   ' already exists.
                                   Directory.CreateDirectory(Path.GetDirectoryName(savePathWithExtension))
                                   ' Flop mirrors the image left to right and Flip mirrors it top
                                   ' to bottom; these options skip rotation entirely.
                                   If RadioButton7.Checked Then
                                       image.Flop()
                                   ElseIf RadioButton8.Checked Then
                                       image.Flip()
                                   Else
                                       ' ImageMagick rotates clockwise for positive angles, so -90
                                       ' turns the same way as 270.
                                       Dim angle As Integer = 0
                                       If RadioButton1.Checked Then
                                           angle = 90
                                       ElseIf RadioButton2.Checked Then
                                           angle = 180
                                       ElseIf RadioButton3.Checked Then
                                           angle = 270
                                       ElseIf RadioButton4.Checked Then
                                           angle = -90
                                       ElseIf RadioButton5.Checked Then
                                           angle = -180
                                       ElseIf RadioButton6.Checked Then
                                           angle = -270
                                       ElseIf RadioButton9.Checked Then
                                           ' The Decimal value is converted to Integer by rounding
                                           ' half to even: 44.5 becomes 44 and 45.5 becomes 46.
                                           angle = NumericUpDown1.Value
                                       End If
                                       image.Rotate(angle)
                                   End If
                                   ' 保存图像文件
                                   Using fileStream As New FileStream(savePathWithExtension, FileMode.Create, FileAccess.Write)
                                       ' Write is given no format, so the image keeps the format
                                       ' it was read in.
                                       image.Write(fileStream)
                                   End Using

                                   ' Once the form's handle is gone, progress updates are skipped.
                                   ' Invoke makes the worker wait until the UI thread has applied
                                   ' each update.
                                   If Me.IsHandleCreated Then
                                       Me.Invoke(CType(Sub()
                                                           CustomProgressBar1.Value = processedCount + 1
                                                           Label3.Text = $"已处理{processedCount + 1}张，共{files.Count}张"
                                                       End Sub, MethodInvoker))
                                   End If
                                   ' Counted only after a successful write. A file that throws is
                                   ' skipped and counted in failedCount, which the completion
                                   ' message reports, so the label can end below the total.
                                   processedCount += 1
                               Catch ex As Exception
                                   ' Any read, transform or write error on one file is counted,
                                   ' and the loop moves on to the next file.
                                   failedCount += 1
                               Finally
                                   ' Releases the image on every path, success or failure.
                                   If Not image Is Nothing Then
                                       image.Dispose()
                                   End If
                               End Try
                           Next
                       End Sub, cancellationToken)

    End Function
End Class
