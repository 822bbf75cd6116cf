''' <summary>
''' Shows the application's title and its assembly version, prefixed with "版本", under Form1's icon;
''' the button just closes the window.
''' </summary>
Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = Form1.Icon
        Label1.Text = My.Application.Info.Title
        Label2.Text = "版本 " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Close()
    End Sub
End Class
