Imports System.IO

''' <summary>
''' Lists the images of one folder, each with its new name in a UITextBox. AutoFileName fills
''' those boxes in control order, so the rows are added in file order; "一键修改" then renames.
''' </summary>
Public Class RenameForm
    Private ReadOnly imageExtensions As String() = {".jpg", ".jpeg", ".png", ".bmp", ".gif", ".tiff", ".tif"}

    Private Sub RenameForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = Form1.Icon
        TextBox1.Text = Form1.TextBox1.Text
        LoadFiles()
    End Sub

    Private Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Using fbd As New FolderBrowserDialog()
            If fbd.ShowDialog() = DialogResult.OK Then
                TextBox1.Text = fbd.SelectedPath
                LoadFiles()
            End If
        End Using
    End Sub

    Private Sub LoadFiles()
        Panel1.Controls.Clear()
        If Not Directory.Exists(TextBox1.Text) Then Return
        Dim files = Directory.GetFiles(TextBox1.Text).Where(Function(f) imageExtensions.Contains(Path.GetExtension(f).ToLower())).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase).ToArray()
        For i As Integer = 0 To files.Length - 1
            Dim top As Integer = 6 + i * 32
            Panel1.Controls.Add(New Label With {.Text = Path.GetFileName(files(i)), .Location = New Point(4, top + 4), .Size = New Size(270, 20), .AutoEllipsis = True})
            Panel1.Controls.Add(New Sunny.UI.UITextBox With {.Text = Path.GetFileNameWithoutExtension(files(i)), .Tag = files(i), .Location = New Point(280, top), .Size = New Size(250, 23)})
        Next
    End Sub

    Private Sub RoundedButton2_Click(sender As Object, e As EventArgs) Handles RoundedButton2.Click
        Dim fillForm As New AutoFileName()
        fillForm.Initialize(Me)
        fillForm.Show(Me)
    End Sub

    ''' <summary>
    ''' Each file keeps its folder and extension. An empty box, a name that another file already
    ''' has, and a name the system refuses leave that file as it is and are listed in the report.
    ''' </summary>
    Private Sub RoundedButton3_Click(sender As Object, e As EventArgs) Handles RoundedButton3.Click
        Dim renamed As Integer = 0
        Dim failures As New List(Of String)
        For Each box In Panel1.Controls.OfType(Of Sunny.UI.UITextBox)().ToList()
            Dim oldPath As String = CStr(box.Tag)
            Dim newName As String = box.Text.Trim()
            Dim newPath As String = Path.Combine(Path.GetDirectoryName(oldPath), newName & Path.GetExtension(oldPath))
            If newName = "" Then
                failures.Add(Path.GetFileName(oldPath) & "：新文件名为空")
            ElseIf newPath = oldPath Then
                Continue For
            ElseIf File.Exists(newPath) Then
                failures.Add(Path.GetFileName(oldPath) & "：" & Path.GetFileName(newPath) & " 已存在")
            Else
                Try
                    File.Move(oldPath, newPath)
                    renamed += 1
                Catch ex As Exception
                    failures.Add(Path.GetFileName(oldPath) & "：" & ex.Message)
                End Try
            End If
        Next
        LoadFiles()
        Dim report As String = $"已修改 {renamed} 个文件"
        If failures.Count > 0 Then report &= $"，{failures.Count} 个未修改：" & Environment.NewLine & String.Join(Environment.NewLine, failures)
        MessageBox.Show(report, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
