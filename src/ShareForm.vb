''' <summary>
''' Form that, on load, takes the main form's icon and horizontally centers its direct child
''' controls; both buttons copy text to the clipboard and briefly show a confirmation label.
''' </summary>
Public Class ShareForm

    Private Sub ShareForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = Form1.Icon
        CenterControls(Me)
    End Sub

    Private Sub CenterControls(parent As Control)

        For Each ctrl As Control In parent.Controls
            ' Label3 keeps its designer position.
            If ctrl IsNot Label3 Then
                ' Integer division, e.g. client width 300 and control width 101 gives Left 99.
                ctrl.Left = (parent.ClientSize.Width - ctrl.Width) \ 2
            End If
        Next
    End Sub

    Private Async Sub CustomUIButton1_Click(sender As Object, e As EventArgs) Handles CustomUIButton1.Click
        Clipboard.SetText(UiTextBox1.Text)
        Label2.Visible = True
        ' Awaiting keeps the form responsive while the label stays visible for three seconds.
        Await Task.Delay(3000)
        Label2.Visible = False
    End Sub

    Private Async Sub CustomUIButton2_Click(sender As Object, e As EventArgs) Handles CustomUIButton2.Click
        Clipboard.SetText("http://tools.example")
        Label2.Visible = True
        Await Task.Delay(3000)
        Label2.Visible = False
    End Sub
End Class
