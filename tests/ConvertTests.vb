Imports System.Reflection
Imports ImageMagick

''' <summary>
''' Tests of ImagesConvert, each on a new folder. Files go in through the list's own drop handler, a
''' run is started with its button, and Dialogs answers the dialogs it shows, so no test waits on a
''' person.
''' </summary>
Public Class ConvertTests
    ''' <summary>A fresh main window whose output folder is folder\out, and the converter opened over it.</summary>
    Private Shared Function OpenConverter(folder As String) As ImagesConvert
        ' The converter is opened over this main window, whose UiCheckBox3 and UiTextBox1 point at
        ' folder\out; the out folder is created here.
        Dim main = Ui.StartMainForm(folder)
        main.UiCheckBox3.Checked = True
        main.UiTextBox1.Text = Directory.CreateDirectory(Path.Combine(folder, "out")).FullName
        Dim form As New ImagesConvert()
        form.Show()
        ' Show returns before the form is filled in, so the tests wait until the list has its four
        ' columns and ComboBox1 has a format chosen.
        Ui.WaitFor(Function() form.listViewFiles.Columns.Count = 4 AndAlso form.ComboBox1.SelectedItem IsNot Nothing)
        Return form
    End Function

    ''' <summary>Adds files the way a drop on the list does, and waits for the adding to finish.</summary>
    Private Shared Sub Drop(form As ImagesConvert, ParamArray files As String())
        ' The DragEventArgs carries the paths as a FileDrop, as a drop from the file manager
        ' would. listViewFiles_DragDrop is private, so it is invoked through reflection.
        Dim args As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(ImagesConvert).GetMethod("listViewFiles_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {form.listViewFiles, args})
        ' Adding continues after the handler returns; it is over once the list accepts drops again
        ' and UiLabel2 is hidden.
        Ui.WaitFor(Function() form.listViewFiles.AllowDrop AndAlso Not form.UiLabel2.Visible)
    End Sub

    ''' <summary>Clicks 一键转换 (Yes to converting again), answers No to opening the folder, and waits for the run to end.</summary>
    Private Shared Sub Convert(form As ImagesConvert)
        ' The dialog titled 处理完成 gets No, so no folder is opened. Any other dialog, such as the
        ' question whether to convert again, gets Yes.
        Using dialogs As New Dialogs(Function(f) If(f.Text = "处理完成", DialogResult.No, DialogResult.Yes))
            form.RoundedButton3.PerformClick()
            Ui.WaitFor(Function() dialogs.Messages.Contains("已处理完成，是否打开文件夹？"))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertWritesEachRowInTheChosenFormatAndMarksBrokenFilesRed()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Ui.SavePicture(Path.Combine(folder, "a.png"), 40, 30, Imaging.ImageFormat.Png)
                   File.WriteAllText(Path.Combine(folder, "b.txt"), "Hello")
                   File.WriteAllText(Path.Combine(folder, "c.jpg"), "not a picture")
                   Dim form = OpenConverter(folder)
                   ' A dropped folder adds every file in it, whatever its extension, so b.txt and
                   ' c.jpg get rows too.
                   Drop(form, folder)
                   Assert.Equal(3, form.listViewFiles.Items.Count)
                   Convert(form)
                   ' Outputs keep the whole source name and add the new extension, so a.png
                   ' becomes a.png.jpg. b.txt is converted as well, while c.jpg, whose content is
                   ' text, fails.
                   Assert.True(File.Exists(Path.Combine(folder, "out", "a.png.jpg")))
                   Assert.True(File.Exists(Path.Combine(folder, "out", "b.txt.jpg")))
                   Assert.False(File.Exists(Path.Combine(folder, "out", "c.jpg.jpg")))
                   ' The failed row shows 转换失败 in its fourth column in red text, and Label6 counts
                   ' 2 converted out of 3.
                   Dim broken = form.listViewFiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "c.jpg")
                   Assert.StartsWith("转换失败", broken.SubItems(3).Text)
                   Assert.Equal(Color.Red.ToArgb(), broken.ForeColor.ToArgb())
                   Assert.Equal("已转换 2 张，共 3 张", form.Label6.Text)
                   Assert.Equal("一键转换", form.RoundedButton3.Text)
                   ' An output folder that does not exist yet, in one that does, is created.
                   ImageTools.My.MyProject.Forms.Form1.UiTextBox1.Text = Path.Combine(folder, "out", "new")
                   Convert(form)
                   Assert.True(File.Exists(Path.Combine(folder, "out", "new", "a.png.jpg")))
                   form.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub IconTakesTheChosenSizeAndRoundedCornersKeepTheImageSize()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Dim jpg = Path.Combine(folder, "a.jpg")
                   Ui.SavePicture(jpg, 200, 200)
                   Dim form = OpenConverter(folder)
                   Drop(form, jpg)
                   ' ICO with 32x32 turns the 200 by 200 JPEG into a 32 by 32 icon. Width and
                   ' Height are compared as UInteger, the type MagickImage gives them.
                   form.ComboBox1.SelectedItem = "ICO"
                   form.ComboBox3.SelectedItem = "32x32"
                   Convert(form)
                   Using icon As New MagickImage(Path.Combine(folder, "out", "a.jpg.ico"))
                       Assert.Equal({32UI, 32UI}, {icon.Width, icon.Height})
                   End Using
                   form.ComboBox1.SelectedItem = "PNG"
                   ' With UiCheckBox2 on, the PNG stays 200 by 200, but its corner pixel (0, 0) is
                   ' fully transparent while the centre (100, 100) stays opaque.
                   form.UiCheckBox2.Checked = True
                   Convert(form)
                   Using rounded As New Bitmap(Path.Combine(folder, "out", "a.jpg.png"))
                       Assert.Equal(New Size(200, 200), rounded.Size)
                       Assert.Equal(0, rounded.GetPixel(0, 0).A)
                       Assert.Equal(255, rounded.GetPixel(100, 100).A)
                   End Using
                   form.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddingTheSameFileTwiceGivesOneRowAndARepeatCount()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Dim png = Path.Combine(folder, "a.png")
                   Ui.SavePicture(png, 20, 20, Imaging.ImageFormat.Png)
                   Dim form = OpenConverter(folder)
                   Drop(form, png)
                   Drop(form, png)
                   ' The second drop of the same path adds no row, and labelInfo reports one
                   ' ignored file. The single row shows the name, the extension .png in its third
                   ' column and 待处理 in its fourth.
                   Ui.WaitFor(Function() form.labelInfo.Text = "已忽略 1 个已添加的文件。")
                   Assert.Equal(1, form.listViewFiles.Items.Count)
                   Assert.Equal({"a.png", ".png", "待处理"}, {form.listViewFiles.Items(0).Text, form.listViewFiles.Items(0).SubItems(2).Text, form.listViewFiles.Items(0).SubItems(3).Text})
                   ' The total stays at 1 after both drops.
                   Ui.WaitFor(Function() form.Label12.Text = "图片总数: 1")
                   form.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterFormRemovesTheRowsOfALeftOutFormat()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Ui.SavePicture(Path.Combine(folder, "a.png"), 20, 20, Imaging.ImageFormat.Png)
                   Ui.SavePicture(Path.Combine(folder, "b.jpg"), 20, 20)
                   File.WriteAllText(Path.Combine(folder, "c.txt"), "text")
                   Dim form = OpenConverter(folder)
                   Drop(form, folder)
                   ' CustomUIButton2 opens a FilterForm, which Dialogs hands to this function. The
                   ' function unchecks .txt, confirms with RoundedButton1 and answers OK, and the
                   ' rows with that extension are then gone.
                   Using dialogs As New Dialogs(Function(f)
                                                    Dim filter = CType(f, FilterForm)
                                                    filter.CheckedListBox1.SetItemChecked(filter.CheckedListBox1.Items.IndexOf(".txt"), False)
                                                    filter.RoundedButton1.PerformClick()
                                                    Return DialogResult.OK
                                                End Function)
                       form.CustomUIButton2.PerformClick()
                   End Using
                   ' Rows are compared after sorting by name, so their order in the list does not
                   ' matter.
                   Assert.Equal({"a.png", "b.jpg"}, form.listViewFiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t))
                   form.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub PreviewListsTheExifOfAPhoto()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Dim form = OpenConverter(folder)
                   Dim photo = Path.Combine(folder, "photo.jpg")
                   ' A 60 by 40 JPEG carrying a camera model and an original date in its EXIF.
                   Using image As New MagickImage(MagickColors.SteelBlue, 60, 40)
                       Dim exif As New ExifProfile()
                       exif.SetValue(ExifTag.Model, "Test Camera")
                       exif.SetValue(ExifTag.DateTimeOriginal, "2021:06:15 10:20:30")
                       image.SetProfile(exif)
                       image.Write(photo, MagickFormat.Jpeg)
                   End Using
                   Drop(form, photo)
                   ' ViewImage works on the selected row, which here is the only one.
                   form.listViewFiles.Items(0).Selected = True
                   Using dialogs As New Dialogs()
                       ' A failing viewForm_Load makes the program ask to close its windows.
                       form.ViewImage.PerformClick()
                       Assert.Empty(dialogs.Messages)
                   End Using
                   Dim preview = Application.OpenForms.OfType(Of viewForm)().Single()
                   ' The EXIF text appears after the window opens, so the test waits for the date
                   ' line before checking width, model and date.
                   Ui.WaitFor(Function() preview.UiTextBox1.Text.Contains("原始拍摄日期"))
                   Assert.Contains("图片宽度: 60 像素", preview.UiTextBox1.Text)
                   Assert.Contains("相机型号 = Test Camera", preview.UiTextBox1.Text)
                   Assert.Contains("原始拍摄日期 = 2021:06:15 10:20:30", preview.UiTextBox1.Text)
                   Assert.NotNull(preview.PictureBox1.Image)
                   preview.Dispose()
                   form.Dispose()
               End Sub)
    End Sub
End Class
