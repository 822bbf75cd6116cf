''' <summary>
''' Filters the open converter's list by format (the "格式" column, sub-item 2). The formats are
''' read each time the dialog shows, since it is reused as a default instance.
''' </summary>
Public Class FilterForm
    Private Function FindConverter() As ImagesConvert
        Return Application.OpenForms.OfType(Of ImagesConvert)().FirstOrDefault()
    End Function

    Private Sub FilterForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Return
        Icon = Form1.Icon
        CheckedListBox1.Items.Clear()
        Dim converter = FindConverter()
        If converter Is Nothing Then Return
        For Each extension In converter.listViewFiles.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(2).Text.ToLower()).Distinct()
            CheckedListBox1.Items.Add(extension, True)
        Next
    End Sub

    Private Sub RoundedButton1_Click(sender As Object, e As EventArgs) Handles RoundedButton1.Click
        Dim converter = FindConverter()
        If converter Is Nothing Then Return
        Dim kept = CheckedListBox1.CheckedItems.Cast(Of String)().ToList()
        For Each item In converter.listViewFiles.Items.Cast(Of ListViewItem)().Where(Function(row) Not kept.Contains(row.SubItems(2).Text.ToLower())).ToList()
            converter.listViewFiles.Items.Remove(item)
        Next
    End Sub
End Class
