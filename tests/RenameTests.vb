''' <summary>
''' Drives the rename window through real forms on the shared UI thread, where a helper opens a main
''' window pointed at a temporary folder and the rename form then lists that folder's pictures as
''' editable text boxes. One test fills new names through the auto-name dialog and applies them,
''' checking that only pictures are renamed and that extensions survive. The other shows that a name
''' clash leaves both files untouched. Each test disposes the rename form and the default main-form
''' instance so the next test starts fresh.
''' </summary>
Public Class RenameTests
    ''' <summary>The main window points at the folder, and its rename window lists it.</summary>
    Private Shared Function OpenRenameForm(folder As String) As ImageTools.RenameForm
        ' The main window must exist before the rename form is built, because the only way the
        ' test gives the folder is through the main window's text box.
        Dim main = Ui.StartMainForm(Ui.NewFolder())
        main.TextBox1.Text = folder
        Dim form As New ImageTools.RenameForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function NewNames(form As ImageTools.RenameForm) As String()
        ' Each text box in the panel holds one proposed name without extension, in list order; the
        ' panel's labels hold the current file names.
        Return form.Panel1.Controls.OfType(Of Sunny.UI.UITextBox)().Select(Function(b) b.Text).ToArray()
    End Function

    <Fact>
    Public Sub FillNumbersTheFilesInOrderAndRenameKeepsExtensions()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Ui.SavePicture(Path.Combine(folder, "a.jpg"), 8, 8)
                   Ui.SavePicture(Path.Combine(folder, "b.png"), 8, 8, Imaging.ImageFormat.Png)
                   Ui.SavePicture(Path.Combine(folder, "c.jpg"), 8, 8)
                   File.WriteAllText(Path.Combine(folder, "notes.txt"), "not a picture")
                   Dim form = OpenRenameForm(folder)
                   Assert.Equal({"a", "b", "c"}, NewNames(form))

                   form.RoundedButton2.PerformClick()
                   Dim fill = Application.OpenForms.OfType(Of ImageTools.AutoFileName)().Single()
                   fill.UiCheckBox2.Checked = True
                   fill.UiCheckBox1.Checked = True
                   fill.UiCheckBox5.Checked = True
                   Assert.Equal("{Num}{link}{Lword}", fill.UiTextBox3.Text)
                   fill.UiTextBox1.Text = "x"
                   Using dialogs As New Dialogs()
                       fill.CustomUIButton2.PerformClick()
                       ' A start number that is not an integer brings exactly one message box, and
                       ' the next assertion shows the names are left as they were.
                       Assert.Equal("起始数字必须是整数", dialogs.Messages.Single())
                   End Using
                   Assert.Equal({"a", "b", "c"}, NewNames(form))
                   fill.UiTextBox1.Text = "1"
                   fill.UiTextBox2.Text = "trip"
                   fill.UiTextBox6.Text = "-"
                   fill.CustomUIButton2.PerformClick()
                   ' With start 1, text "trip" and separator "-", each file gets number,
                   ' separator, then text in list order: a becomes 1-trip, b 2-trip and c 3-trip.
                   Assert.Equal({"1-trip", "2-trip", "3-trip"}, NewNames(form))
                   fill.CustomUIButton1.PerformClick()

                   Using dialogs As New Dialogs()
                       form.RoundedButton3.PerformClick()
                       Assert.Equal("已修改 3 个文件", dialogs.Messages.Single())
                   End Using
                   ' Each extension comes from its original file, so b.png keeps .png, and the
                   ' text file is not touched.
                   Assert.Equal({"1-trip.jpg", "2-trip.png", "3-trip.jpg", "notes.txt"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray())
                   Assert.Equal("1-trip.jpg", form.Panel1.Controls.OfType(Of Label)().First().Text)
                   form.Dispose()
                   ' StartMainForm only clears the default Form1 instance without disposing it, so
                   ' the test disposes it here.
                   ImageTools.My.MyProject.Forms.Form1.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub NameOfAnotherFileIsRefusedAndFileStays()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Ui.SavePicture(Path.Combine(folder, "a.jpg"), 8, 8)
                   Ui.SavePicture(Path.Combine(folder, "b.jpg"), 8, 8)
                   Dim form = OpenRenameForm(folder)
                   form.Panel1.Controls.OfType(Of Sunny.UI.UITextBox)().First().Text = "b"
                   Using dialogs As New Dialogs()
                       form.RoundedButton3.PerformClick()
                       Assert.StartsWith("已修改 0 个文件，1 个未修改：", dialogs.Messages.Single())
                       Assert.Contains("a.jpg：b.jpg 已存在", dialogs.Messages.Single())
                   End Using
                   Assert.True(File.Exists(Path.Combine(folder, "a.jpg")))
                   Assert.True(File.Exists(Path.Combine(folder, "b.jpg")))
                   form.Dispose()
                   ImageTools.My.MyProject.Forms.Form1.Dispose()
               End Sub)
    End Sub
End Class
