' Runs a batch over the image files found in the folder named in TextBox1 and passes each one,
' with the checked sizes, percentage and save format, to ProcessImageAsync. ProcessImages
' validates the input, creates the output folder and picks either the sequential path or the
' throttled parallel path. It then reports on the UI thread through ProcessCompleted. Both paths
' feed progress through the shared fields imageFileCount and processedImagesCount, which
' UpdateProgress reads.
Imports System.Drawing.Imaging
Imports System.Threading
Imports Sunny.UI

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Async Sub ProcessImages()
        Dim sourceFolderPath As String = TextBox1.Text
        Dim targetWidth As Integer
        Dim targetHeight As Integer
        Dim percentage As Single = 1.0

        ' A False result from either helper ends the run before any output folder is created.
        If Not ValidateAndSetDimensions(targetWidth, targetHeight, percentage) Then Return
        Dim saveFormat As ImageFormat = ImageFormat.Jpeg
        Dim saveExtension As String = String.Empty
        If Not SetSaveFormat(saveFormat, saveExtension) Then Return

        Dim saveFolder = CreateSaveFolder()
        Dim imageFiles = GetImageFiles(sourceFolderPath)

        ' The counters are reset before the first UpdateProgress, so the display starts at zero of
        ' the new total.
        imageFileCount = imageFiles.Length
        processedImagesCount = 0
        UpdateProgress()

        ' An empty folder starts no batch, so the window is given back here instead of in
        ' ProcessCompleted.
        If imageFileCount = 0 Then
            RestoreButtonState()
            ProgressBar1.Visible = False
            MsgBox("选择的文件夹中没有图片", MsgBoxStyle.OkOnly, "没有图片")
            Return
        End If

        ' From 50 images up, the user is offered the parallel path. A Yes leaves CheckBox3 checked
        ' for later runs as well, and a No keeps the sequential path.
        If imageFileCount >= 50 AndAlso Not CheckBox3.Checked Then
            Dim result = MessageBox.Show("图片超过50张，是否使用多线程处理？多线程中会忽略所有提示，默认2倍线程并发", "多线程处理", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                CheckBox3.Checked = True
            End If
        End If

        Dim processedCount As Integer
        Try
            If CheckBox3.Checked Then
                processedCount = Await ProcessImagesWithThreadsAsync(imageFiles, saveFolder, targetWidth, targetHeight, percentage, saveFormat, saveExtension)
            Else
                processedCount = Await ProcessImagesWithoutThreadsAsync(imageFiles, saveFolder, targetWidth, targetHeight, percentage, saveFormat, saveExtension)
            End If
        Catch ex As OperationCanceledException
            ' Cancel in ErrorForm stops the batch; the window is given back without a report.
            Invoke(Sub()
                       RestoreButtonState()
                       ProgressBar1.Visible = False
                       Label5.Visible = False
                   End Sub)
            Return
        End Try

        ' The call is marshalled to the UI thread because ProcessCompleted touches controls.
        Invoke(Sub() ProcessCompleted(saveFolder, processedCount))
    End Sub

    Private Async Function ProcessImagesWithThreadsAsync(imageFiles As String(), saveFolder As String, targetWidth As Integer, targetHeight As Integer, percentage As Single, saveFormat As ImageFormat, saveExtension As String) As Task(Of Integer)
        Dim totalImage As Integer = imageFiles.Length
        Dim processedImage As Integer = 0
        Dim writtenImage As Integer = 0
        Dim maxConcurrency As Integer = Convert.ToInt32(NumericUpDown5.Value)
        ' The number of images allowed in flight is ProcessorCount times the NumericUpDown5 value,
        ' for example 8 × 2 = 16.
        Dim concurrencyLimit As Integer = Environment.ProcessorCount * maxConcurrency
        Dim semaphore As New SemaphoreSlim(concurrencyLimit)
        Dim tasks As New List(Of Task)

        For Each file In imageFiles
            ' The loop waits here for a free slot before starting the next image, which keeps the
            ' running tasks at or below concurrencyLimit.
            Await semaphore.WaitAsync()
            Dim processTask = Task.Run(
        Async Function()
            Try
                If Await ProcessSingleImageAsync(file, saveFolder, targetWidth, targetHeight, percentage, saveFormat, saveExtension) Then Interlocked.Increment(writtenImage)
            Finally
                ' The slot is given back in Finally, so the next waiting image can start whatever
                ' the outcome.
                semaphore.Release()
            End Try

            ' 更新UI
            Invoke(Sub()
                       ' processedImage counts every image tried, failed or not, and drives the
                       ' progress display. writtenImage counts only the images that were written.
                       Interlocked.Increment(processedImage)
                       processedImagesCount = processedImage
                       UpdateProgress()
                   End Sub)
        End Function)
            tasks.Add(processTask)
        Next

        ' Waits for the images still in flight; ProcessSingleImageAsync keeps an image's exception
        ' to itself, so none is raised here.
        Await Task.WhenAll(tasks)
        ' Only written images are returned, so images that failed are left out of the completion
        ' count.
        Return writtenImage
    End Function

    ''' <summary>
    ''' One image of the parallel path. 多线程中会忽略所有提示: a failing image shows nothing and the
    ''' run goes on with the others. Returns whether the image was written.
    ''' </summary>
    Private Async Function ProcessSingleImageAsync(file As String, saveFolder As String, targetWidth As Integer, targetHeight As Integer, percentage As Single, saveFormat As ImageFormat, saveExtension As String) As Task(Of Boolean)
        Try
            Await ProcessImageAsync(file, saveFolder, targetWidth, targetHeight, percentage, saveFormat, saveExtension)
            Return True
        Catch ex As Exception
            ' Every exception is turned into False, so one bad image never ends the parallel run.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on the UI thread when a batch ends: gives the window back and reports the count.
    ''' </summary>
    Private Sub ProcessCompleted(saveFolder As String, processedCount As Integer)
        RestoreButtonState()
        ProgressBar1.Visible = False
        Label5.Visible = False
        Dim result As DialogResult = MessageBox.Show($"处理完成，共处理{processedCount}张图片，是否打开文件夹？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = DialogResult.Yes Then
            ' Explorer is opened on the output folder only after a Yes.
            Process.Start("explorer.exe", saveFolder)
        End If
    End Sub

End Class
