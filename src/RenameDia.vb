''' <summary>
''' Dialog form whose load handler copies Form1's window icon onto itself.
''' </summary>
Public Class RenameDia
    Private Sub RenameDia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon
    End Sub
End Class
