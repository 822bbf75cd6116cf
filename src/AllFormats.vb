' A small dialog that uses the main form's icon, opens one of two fixed web addresses when either
' link label is clicked, and closes itself from its button.
Imports ImageMagick
Imports Sunny.UI

Public Class AllFormats
    Private Sub AllFormats_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Form1 is reached through its Visual Basic default instance, so this dialog shows the
        ' same icon as the main window.
        Me.Icon = Form1.Icon
    End Sub
    Private Sub UiLabel2_Click(sender As Object, e As EventArgs) Handles UiLabel2.Click
        Dim strUrl As String = "http://soft.vendor-tools.example"
        Process.Start(strUrl)
    End Sub
    Private Sub UiLabel3_Click(sender As Object, e As EventArgs) Handles UiLabel3.Click
        Dim strUrl As String = "https://chat.example/chat/index/newChat/m/CHAT_ID_PLACEHOLDER"
        Process.Start(strUrl)
    End Sub

    Private Sub UiButton1_Click(sender As Object, e As EventArgs) Handles UiButton1.Click
        Me.Close()
    End Sub
End Class
