Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Windows.Forms.VisualStyles
Imports ImageMagick
Imports MetadataExtractor.Formats.Exif
Imports MetadataExtractor.Formats.Exif.Makernotes
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Issues a plain GET and returns the whole response body as text. Any exception, including the
    ''' WebException that HttpWebRequest raises for a 4xx or 5xx status, is caught and yields
    ''' String.Empty, so a caller cannot tell a failed request from an empty body.
    ''' </summary>
    Private Async Function GetIniContentAsync(url As String) As Threading.Tasks.Task(Of String)
        Try
            ' A URL that is null, malformed or not http/https makes Create or the cast throw,
            ' which also ends in String.Empty.
            Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            request.Method = "GET"

            ' Both the response and the reader are disposed on every exit path, including the
            ' Return from inside the Using blocks.
            Using response As System.Net.HttpWebResponse = CType(Await request.GetResponseAsync(), System.Net.HttpWebResponse)
                Using reader As New System.IO.StreamReader(response.GetResponseStream())
                    Return Await reader.ReadToEndAsync()
                End Using
            End Using
        Catch ex As Exception

            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Opens CompressImage once a usable Magick.Native Q8 library is in the startup folder,
    ''' offering to download one first if none is. The three handlers below repeat this flow and
    ''' differ only in the form they open.
    ''' </summary>
    Private Async Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Dim x64Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x64.dll")
        Dim x86Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x86.dll")
        ' AndAlso keeps GetVersionInfo from running on a missing file, where it would throw. A
        ' file that exists but has no ProductName in its version resource, such as an empty
        ' download, counts as invalid.
        Dim isX64Valid As Boolean = IO.File.Exists(x64Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x64Path).ProductName)
        Dim isX86Valid As Boolean = IO.File.Exists(x86Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x86Path).ProductName)

        ' Either library being valid is enough to skip the download, whatever the bitness of the
        ' current process.
        If Not isX64Valid AndAlso Not isX86Valid Then
            ' Bitness picks the size shown in the prompt, the URL and the target path together. A
            ' 64-bit process gets the x64 file with 23.9MB shown, and a 32-bit one gets the x86
            ' file with 20.4MB.
            Dim is64Bit As Boolean = Environment.Is64BitProcess
            Dim fileSize As String = If(is64Bit, "23.9MB", "20.4MB")
            Dim res As DialogResult = MessageBox.Show($"此功能需要下载模块，是否下载？文件大小为{fileSize}，下载完毕后自动打开", "下载提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Answering No leaves the handler without opening a form or touching any file.
            If res = DialogResult.Yes Then
                Dim downloadUrl As String = If(is64Bit, "https://downloads.example/Magick.Native-Q8-x64.dll", "https://downloads.example/Magick.Native-Q8-x86.dll")
                Dim targetPath As String = If(is64Bit, x64Path, x86Path)

                ' Because this is an Async Sub on the UI thread, execution resumes on that thread
                ' after the Await, so ProcessBar2 and the new form can be used directly
                ' afterwards.
                Dim success As Boolean = Await DownloadFileAsync(downloadUrl, targetPath)

                ' The downloaded file must pass the same existence and ProductName test as at the
                ' top, so a reported success that left an unusable file still goes to the failure
                ' branch.
                If success AndAlso IO.File.Exists(targetPath) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(targetPath).ProductName) Then
                    ' ProcessBar2 is hidden and reset to 0 on both outcomes.
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    Dim mForm As New CompressImage()
                    mForm.Show()
                Else
                    ' Removing the bad file means the next click again finds no valid library and
                    ' offers the download, instead of skipping the prompt.
                    If IO.File.Exists(targetPath) Then
                        IO.File.Delete(targetPath)
                    End If
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    MessageBox.Show("下载失败，请检查网络连接并重试。", "下载失败", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else

            ' Reached without any prompt. A new CompressImage instance is created and shown
            ' modelessly on every click, so repeated clicks open several windows.
            Dim mForm As New CompressImage()
            mForm.Show()
        End If

    End Sub
    ''' <summary>
    ''' Same check, download and open sequence as RoundedButton1_Click, ending in RotateImage.
    ''' </summary>
    Private Async Sub RoundedButton2_Click(sender As Object, e As EventArgs) Handles RoundedButton2.Click
        Dim x64Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x64.dll")
        Dim x86Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x86.dll")
        Dim isX64Valid As Boolean = IO.File.Exists(x64Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x64Path).ProductName)
        Dim isX86Valid As Boolean = IO.File.Exists(x86Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x86Path).ProductName)

        If Not isX64Valid AndAlso Not isX86Valid Then
            Dim is64Bit As Boolean = Environment.Is64BitProcess
            Dim fileSize As String = If(is64Bit, "23.9MB", "20.4MB")
            Dim res As DialogResult = MessageBox.Show($"此功能需要下载模块，是否下载？文件大小为{fileSize}，下载完毕后自动打开", "下载提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then
                Dim downloadUrl As String = If(is64Bit, "https://downloads.example/Magick.Native-Q8-x64.dll", "https://downloads.example/Magick.Native-Q8-x86.dll")
                Dim targetPath As String = If(is64Bit, x64Path, x86Path)

                Dim success As Boolean = Await DownloadFileAsync(downloadUrl, targetPath)

                ' Opens RotateImage only after the fresh file passes the version-resource test.
                If success AndAlso IO.File.Exists(targetPath) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(targetPath).ProductName) Then
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    Dim mForm As New RotateImage()
                    mForm.Show()
                Else
                    ' Deleted here for the same reason as in the first handler: an invalid file
                    ' left in place would keep the download from being offered again.
                    If IO.File.Exists(targetPath) Then
                        IO.File.Delete(targetPath)
                    End If
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    MessageBox.Show("下载失败，请检查网络连接并重试。", "下载失败", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else

            ' A valid library of either bitness was already present, so RotateImage opens
            ' directly.
            Dim mForm As New RotateImage()
            mForm.Show()

        End If

    End Sub
    ''' <summary>
    ''' Also wired to the Label47 and Label40 clicks, so any of the three controls runs the sequence
    ''' for ImagesConvert.
    ''' </summary>
    Private Async Sub RoundedButton3_Click(sender As Object, e As EventArgs) Handles RoundedButton3.Click, Label47.Click, Label40.Click
        Dim x64Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x64.dll")
        Dim x86Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x86.dll")
        Dim isX64Valid As Boolean = IO.File.Exists(x64Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x64Path).ProductName)
        Dim isX86Valid As Boolean = IO.File.Exists(x86Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x86Path).ProductName)

        If Not isX64Valid AndAlso Not isX86Valid Then

            Dim is64Bit As Boolean = Environment.Is64BitProcess
            Dim fileSize As String = If(is64Bit, "23.9MB", "20.4MB")
            Dim res As DialogResult = MessageBox.Show($"此功能需要下载模块，是否下载？文件大小为{fileSize}，下载完毕后自动打开", "下载提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If res = DialogResult.Yes Then
                Dim downloadUrl As String = If(is64Bit, "https://downloads.example/Magick.Native-Q8-x64.dll", "https://downloads.example/Magick.Native-Q8-x86.dll")
                Dim targetPath As String = If(is64Bit, x64Path, x86Path)

                Dim success As Boolean = Await DownloadFileAsync(downloadUrl, targetPath)

                ' On success the form is created right after the download, in the same handler
                ' call.
                If success AndAlso IO.File.Exists(targetPath) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(targetPath).ProductName) Then
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    Dim mForm As New ImagesConvert()


                    mForm.Show()
                Else
                    ' A failed or unusable download never leaves a file at the target path.
                    If IO.File.Exists(targetPath) Then
                        IO.File.Delete(targetPath)
                    End If
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    MessageBox.Show("下载失败，请检查网络连接并重试。", "下载失败", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else

            Dim mForm As New ImagesConvert()
            mForm.Show()

        End If

    End Sub
    ''' <summary>
    ''' The same sequence once more, opening RenameForm.
    ''' </summary>
    Private Async Sub CustomUIButton1_Click(sender As Object, e As EventArgs) Handles CustomUIButton1.Click
        Dim x64Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x64.dll")
        Dim x86Path As String = IO.Path.Combine(Application.StartupPath, "Magick.Native-Q8-x86.dll")
        Dim isX64Valid As Boolean = IO.File.Exists(x64Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x64Path).ProductName)
        Dim isX86Valid As Boolean = IO.File.Exists(x86Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x86Path).ProductName)

        If Not isX64Valid AndAlso Not isX86Valid Then
            Dim is64Bit As Boolean = Environment.Is64BitProcess
            Dim fileSize As String = If(is64Bit, "23.9MB", "20.4MB")
            Dim res As DialogResult = MessageBox.Show($"此功能需要下载模块，是否下载？文件大小为{fileSize}，下载完毕后自动打开", "下载提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then
                Dim downloadUrl As String = If(is64Bit, "https://downloads.example/Magick.Native-Q8-x64.dll", "https://downloads.example/Magick.Native-Q8-x86.dll")
                Dim targetPath As String = If(is64Bit, x64Path, x86Path)

                Dim success As Boolean = Await DownloadFileAsync(downloadUrl, targetPath)

                ' The file is checked again here because a successful download alone is not taken
                ' as proof that the file is usable.
                If success AndAlso IO.File.Exists(targetPath) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(targetPath).ProductName) Then
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    Dim mForm As New RenameForm()
                    mForm.Show()
                Else
                    ' Cleanup comes before the error message box, so the folder is already back to
                    ' its pre-download state while the box is shown.
                    If IO.File.Exists(targetPath) Then
                        IO.File.Delete(targetPath)
                    End If
                    ProcessBar2.Visible = False
                    ProcessBar2.Value = 0
                    MessageBox.Show("下载失败，请检查网络连接并重试。", "下载失败", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else

            ' A library was already present, so RenameForm opens at once.
            Dim mForm As New RenameForm()
            mForm.Show()
        End If
    End Sub
End Class
