Imports System.Reflection
Imports ImageMagick

''' <summary>The main window's batch job (Button2 "一键处理") and the settings it keeps.</summary>
Public Class BatchTests
    ''' <summary>A main window with a source folder of pictures and its own output folder.</summary>
    Private Function Prepare(ByRef source As String, ByRef output As String, ParamArray names As String()) As ImageTools.Form1
        ' Both folders sit under one new folder and are handed back through ByRef, so a test can
        ' add files to the source and read the results. Only the source is created here, and the
        ' output folder is left for the batch to make.
        Dim folder = Ui.NewFolder()
        source = Path.Combine(folder, "in")
        output = Path.Combine(folder, "out")
        Directory.CreateDirectory(source)
        ' PNG: libgdiplus reads its own JPEGs back at 0 dpi, which the batch's SetResolution refuses.
        For Each name In names
            Ui.SavePicture(Path.Combine(source, name), 320, 240, Imaging.ImageFormat.Png)
        Next
        ' UiCheckBox3 together with UiTextBox1 sends the results to output, and ComboBox3 starts
        ' on its first item.
        Dim main = Ui.StartMainForm(folder)
        main.TextBox1.Text = source
        main.UiCheckBox3.Checked = True
        main.UiTextBox1.Text = output
        main.ComboBox3.SelectedIndex = 0
        Return main
    End Function

    ''' <summary>
    ''' This waits until the button shows 一键处理 again and a message starting with 处理完成 has been
    ''' recorded, so a test does not read the output folder while the run may still be writing. The
    ''' messages are joined with | so a caller can look for the count, such as 共处理2张, with one
    ''' Contains.
    ''' </summary>
    Private Function RunBatch(main As ImageTools.Form1, dialogs As Dialogs) As String
        main.Button2.PerformClick()
        Ui.WaitFor(Function() main.Button2.Text = "一键处理" AndAlso dialogs.Messages.Any(Function(m) m.StartsWith("处理完成")))
        Return String.Join("|", dialogs.Messages)
    End Function

    <Fact>
    Public Sub BatchResizesAndWatermarksEveryImage()
        Ui.Run(Sub()
                   Dim source As String = Nothing, output As String = Nothing
                   Dim main = Prepare(source, output, "a.png", "b.png")
                   ' RadioButton1 with 200 and 100 in TextBox2 and TextBox3 turns both 320 by 240
                   ' inputs into exactly 200 by 100, as asserted below, so the 4:3 shape is not
                   ' kept.
                   main.RadioButton1.Checked = True
                   main.TextBox2.Text = "200"
                   main.TextBox3.Text = "100"
                   main.RadioButton4.Checked = True
                   main.CheckBox4.Checked = True
                   main.TextBox6.Text = "ImageTools"
                   ' Every dialog the run shows is answered No, so the test never waits on a
                   ' person.
                   Using dialogs As New Dialogs(Function(f) DialogResult.No)
                       Assert.Contains("共处理2张", RunBatch(main, dialogs))
                   End Using
                   For Each name In {"a.png", "b.png"}
                       Using picture = Image.FromFile(Path.Combine(output, name))
                           Assert.Equal(New Size(200, 100), picture.Size)
                       End Using
                   Next
                   Assert.False(main.ProgressBar1.Visible)

                   ' A 20x20 image watermark, centred or centred at the top; the margins of 2% add
                   ' 4 and 2 pixels.
                   Dim logo = Path.Combine(Path.GetDirectoryName(source), "logo.png")
                   Using bmp As New Bitmap(20, 20)
                       Using g = Graphics.FromImage(bmp)
                           g.Clear(Color.Red)
                       End Using
                       bmp.Save(logo, Imaging.ImageFormat.Png)
                   End Using
                   ' CheckBox11 and the path in TextBox7 put the red logo on the 200 by 100
                   ' output. Centred, its corner is at ((200 - 20) / 2 + 4, (100 - 20) / 2 + 2) =
                   ' (94, 42). With 中上, x stays the same and y becomes 0 + 2 = 2.
                   main.CheckBox11.Checked = True
                   main.TextBox7.Text = logo
                   ' Each pass rewrites a.png in output, so the pixels that are read come from the
                   ' position chosen in that pass.
                   For Each placed In {New With {.Position = "中间", .Y = 42}, New With {.Position = "中上", .Y = 2}}
                       main.ComboBox1.SelectedItem = placed.Position
                       Using dialogs As New Dialogs(Function(f) DialogResult.No)
                           RunBatch(main, dialogs)
                       End Using
                       Using picture As New Bitmap(Path.Combine(output, "a.png"))
                           ' Both the top-left corner (94, Y) and the bottom-right corner (94 + 19
                           ' = 113, Y + 19) must be red, so a logo that is shifted or scaled by
                           ' even one pixel fails.
                           Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(94, placed.Y).ToArgb())
                           Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(113, placed.Y + 19).ToArgb())
                       End Using
                   Next
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub ParallelBatchWritesTheSameAndLeavesWatermarkFieldsAlone()
        Ui.Run(Sub()
                   Dim source As String = Nothing, output As String = Nothing
                   ' d.png holds text, so three pictures and one unreadable file go into the run.
                   Dim main = Prepare(source, output, "a.png", "b.png", "c.png")
                   File.WriteAllText(Path.Combine(source, "d.png"), "not a picture")
                   main.CheckBox3.Checked = True
                   main.CheckBox5.Checked = True
                   main.TextBox7.Text = "logo.png"
                   Using dialogs As New Dialogs(Function(f) DialogResult.No)
                       ' The unreadable d.png still lets the run report 共处理3张, and the completion
                       ' report is the only message recorded.
                       Assert.Contains("共处理3张", RunBatch(main, dialogs))
                       Assert.Single(dialogs.Messages)
                   End Using
                   Assert.Equal(100, main.ProgressBar1.Value)
                   ' Outputs keep the source's base name with the extension .jpg, and d.png gives
                   ' no file.
                   Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                   ' The run must leave the watermark fields as they were: TextBox7 keeps the
                   ' logo.png that was typed, and TextBox6 stays empty.
                   Assert.Equal("logo.png", main.TextBox7.Text)
                   Assert.Equal("", main.TextBox6.Text)
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub UnreadableImageAsksAndContinueOrCancel()
        Ui.Run(Sub()
                   Dim source As String = Nothing, output As String = Nothing
                   Dim main = Prepare(source, output, "a.png", "c.png")
                   File.WriteAllText(Path.Combine(source, "b.png"), "not a picture")
                   ' errorForms counts the ErrorForm windows the run opens. Those windows get OK,
                   ' which lets the run go on, and every other dialog gets No.
                   Dim errorForms As Integer = 0
                   Using dialogs As New Dialogs(Function(f)
                                                    If TypeOf f Is ImageTools.ErrorForm Then errorForms += 1
                                                    Return If(TypeOf f Is ImageTools.ErrorForm, DialogResult.OK, DialogResult.No)
                                                End Function)
                       ' b.png cannot be read, so exactly one ErrorForm appears, while a.png and
                       ' c.png are still written: count 2, two files, and progress at 100.
                       Assert.Contains("共处理2张", RunBatch(main, dialogs))
                   End Using
                   Assert.Equal(1, errorForms)
                   Assert.Equal(100, main.ProgressBar1.Value)
                   Assert.Equal(2, Directory.GetFiles(output).Length)

                   ' On this second run every dialog gets Cancel, so the run stops at b.png and
                   ' records no completion message. The test waits for the button text and a
                   ' hidden progress bar, then for all ErrorForms to close, and then checks that
                   ' Button1 is enabled again.
                   Using dialogs As New Dialogs(Function(f) DialogResult.Cancel)
                       main.Button2.PerformClick()
                       Ui.WaitFor(Function() main.Button2.Text = "一键处理" AndAlso Not main.ProgressBar1.Visible)
                       Ui.WaitFor(Function() Application.OpenForms.OfType(Of ImageTools.ErrorForm)().Count() = 0)
                       Assert.DoesNotContain(dialogs.Messages, Function(m) m.StartsWith("处理完成"))
                   End Using
                   Assert.True(main.Button1.Enabled)
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub InvalidInputStopsTheBatchWithItsMessage()
        Ui.Run(Sub()
                   Dim source As String = Nothing, output As String = Nothing
                   Dim main = Prepare(source, output, "a.png")
                   ' Three clicks, each with one input wrong, must each stop before a batch
                   ' starts, and each adds one message in this order: a folder that does not
                   ' exist, an output folder equal to the source, then RadioButton1 with empty
                   ' size boxes.
                   Using dialogs As New Dialogs()
                       main.TextBox1.Text = Path.Combine(source, "missing")
                       main.Button2.PerformClick()
                       ' The source is restored before the second click so the folder check passes
                       ' and the output check is reached. The rejected output is then cleared from
                       ' UiTextBox1.
                       main.TextBox1.Text = source
                       main.UiTextBox1.Text = source
                       main.Button2.PerformClick()
                       Assert.Equal("", main.UiTextBox1.Text)
                       main.UiTextBox1.Text = output
                       main.RadioButton1.Checked = True
                       main.Button2.PerformClick()
                       Ui.WaitFor(Function() dialogs.Messages.Count = 3)
                       Assert.Equal({"请选择有效的文件夹。", "输出目录和文件所在目录不能是同一个，请重新选择", "请填写尺寸的长宽值。"}, dialogs.Messages)
                   End Using
                   ' Since no run began, TabControl1 is on tab 0, the button still reads 一键处理, and
                   ' the output folder was never made.
                   Assert.Equal(0, main.TabControl1.SelectedIndex)
                   Assert.Equal("一键处理", main.Button2.Text)
                   Assert.False(Directory.Exists(output))
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsSavedOnCloseComeBackOnNextStart()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   Dim main = Ui.StartMainForm(folder)
                   ' UiCheckBox1 is checked so that closing saves these choices and the second
                   ' start shows them again.
                   main.UiCheckBox1.Checked = True
                   main.CheckBox11.Checked = True
                   main.ComboBox3.SelectedIndex = 1
                   ' Index 4 of ComboBox1 is the item 中间, which the next start must select.
                   main.ComboBox1.SelectedIndex = 4
                   main.CheckBox1.Checked = True
                   main.RadioButton5.Checked = True
                   main.CheckBox9.Checked = True
                   main.UiCheckBox3.Checked = True
                   ' The output path holds an equals sign and must come back whole.
                   main.UiTextBox1.Text = Path.Combine(folder, "out=1")
                   main.TabControl1.SelectedIndex = 3
                   Dim font = main.ComboBox3.SelectedItem
                   ' Close, not Dispose, so the window goes through its closing, where the
                   ' settings are saved.
                   main.Close()

                   main = Ui.StartMainForm(folder)
                   Assert.True(main.CheckBox11.Checked)
                   Assert.Equal(font, main.ComboBox3.SelectedItem)
                   Assert.Equal("中间", main.ComboBox1.SelectedItem)
                   Assert.True(main.CheckBox1.Checked)
                   Assert.True(main.RadioButton5.Checked)
                   Assert.True(main.CheckBox9.Checked)
                   Assert.Equal(Path.Combine(folder, "out=1"), main.UiTextBox1.Text)
                   Assert.Equal(3, main.TabControl1.SelectedIndex)

                   ' Unchecked, the next start comes back with the defaults.
                   main.UiCheckBox1.Checked = False
                   main.Close()
                   main = Ui.StartMainForm(folder)
                   ' The defaults checked are CheckBox11 off, RadioButton3 on in place of the
                   ' saved RadioButton5, and UiCheckBox2 on.
                   Assert.False(main.CheckBox11.Checked)
                   Assert.True(main.RadioButton3.Checked)
                   Assert.True(main.UiCheckBox2.Checked)
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub PreviewShowsTheFirstPictureWithTheDateItWasTaken()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   ' A 60 by 40 JPEG whose DateTimeOriginal holds 2020:01:02 03:04:05 in EXIF's
                   ' colon form.
                   Using image As New MagickImage(MagickColors.SteelBlue, 60, 40)
                       Dim exif As New ExifProfile()
                       exif.SetValue(ExifTag.DateTimeOriginal, "2020:01:02 03:04:05")
                       image.SetProfile(exif)
                       image.Write(Path.Combine(folder, "b.jpg"), MagickFormat.Jpeg)
                   End Using
                   ' Files that are no pictures, listed before the photo on most file systems.
                   For i = 1 To 10
                       File.WriteAllText(Path.Combine(folder, $"note{i}.txt"), "not a picture")
                   Next
                   ' The main window starts in a folder of its own and is then pointed at the
                   ' photo's folder, so the ten text files and b.jpg are all it can pick from.
                   Dim main = Ui.StartMainForm(Ui.NewFolder())
                   main.TextBox1.Text = folder
                   main.CheckBox5.Checked = True
                   main.ComboBox4.SelectedIndex = 7
                   main.TabControl1.SelectedIndex = 1
                   ' Button4 opens a Form2 preview, and exactly one must be open. Its PictureBox
                   ' keeps the photo's shape, 60 / 40 = 1.5, checked to one decimal place.
                   main.Button4.PerformClick()
                   Dim preview = Application.OpenForms.OfType(Of ImageTools.Form2)().Single()
                   Dim ratio = preview.PictureBox1.Width / preview.PictureBox1.Height
                   ' GetTextToDraw is private, so it is called through reflection. With CheckBox5
                   ' on and ComboBox4 at index 7, it must give 20200102, the date digits of the
                   ' EXIF value.
                   Dim text = GetType(ImageTools.Form2).GetMethod("GetTextToDraw", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(preview, Nothing)
                   ' Both windows are disposed before the asserts, so a failing assert leaves no
                   ' window open.
                   preview.Dispose()
                   main.Dispose()
                   Assert.Equal(3.0 / 2, ratio, 1)
                   Assert.Equal("20200102", text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWhileBusyAsksAndNoKeepsTheWindow()
        Ui.Run(Sub()
                   Dim main = Ui.StartMainForm(Ui.NewFolder())
                   ' Only the button caption is set to the busy text, and no batch is started.
                   ' Closing must ask the one question below, and No keeps the window visible.
                   main.Button2.Text = "正在处理中..."
                   Using dialogs As New Dialogs(Function(f) DialogResult.No)
                       main.Close()
                       Assert.Equal({"正在处理中，退出即中断，是否退出？"}, dialogs.Messages)
                   End Using
                   Assert.True(main.Visible)
                   main.Dispose()
               End Sub)
    End Sub
End Class
