''' <summary>
''' Exercises the compression, rotation and share tool windows against a main window set up by
''' StartWithFolders, with an empty source folder and a custom output folder nested inside it. Each
''' test writes pictures into the source, opens a tool window and clicks its start button. It then
''' pumps messages until the button shows its idle caption again, and inspects the messages captured
''' by Dialogs and the files in the output folder. Dialogs answers No, so the closing prompt asking
''' whether to open the folder does nothing further.
''' </summary>
Public Class ToolWindowTests
    ''' <summary>
    ''' A main window with an empty source folder and a custom output folder not yet made inside it,
    ''' as Documents\ImageTools lies inside Documents.
    ''' </summary>
    Private Shared Function StartWithFolders(ByRef output As String) As ImageTools.Form1
        ' The working folder is a separate empty folder, so no saved config.ini affects the start.
        Dim main = Ui.StartMainForm(Ui.NewFolder())
        main.TextBox1.Text = Ui.NewFolder()
        ' The output sits inside the source, so the tools must keep their own outputs out of what
        ' they process.
        output = Path.Combine(main.TextBox1.Text, "out")
        main.UiCheckBox3.Checked = True
        main.UiTextBox1.Text = output
        Return main
    End Function

    <Fact>
    Public Sub CompressionToTargetSizeWritesJpegNearThatSize()
        Ui.Run(Sub()
                   Dim output As String = Nothing
                   Dim main = StartWithFolders(output)
                   ' Noise, so that each quality step changes the size by a few per cent.
                   Dim random As New Random(1)
                   Using bmp As New Bitmap(200, 150)
                       For y = 0 To 149
                           For x = 0 To 199
                               ' Red is random for each pixel while green and blue follow the
                               ' coordinates, which stay below 256 in a 200 by 150 picture.
                               bmp.SetPixel(x, y, Color.FromArgb(random.Next(256), x, y))
                           Next
                       Next
                       bmp.Save(Path.Combine(main.TextBox1.Text, "noise.png"), Imaging.ImageFormat.Png)
                       ' The same picture in a subfolder as PNG and BMP, and an earlier output in the output folder.
                       Directory.CreateDirectory(Path.Combine(main.TextBox1.Text, "sub"))
                       bmp.Save(Path.Combine(main.TextBox1.Text, "sub", "noise.png"), Imaging.ImageFormat.Png)
                       bmp.Save(Path.Combine(main.TextBox1.Text, "sub", "noise.bmp"), Imaging.ImageFormat.Bmp)
                       Directory.CreateDirectory(output)
                       ' This earlier output must be neither processed nor removed; together with
                       ' the three new files it makes the four counted after the run.
                       bmp.Save(Path.Combine(output, "old.jpg"), Imaging.ImageFormat.Jpeg)
                   End Using
                   Using dialogs As New Dialogs(Function(f) DialogResult.No)
                       Dim window As New ImageTools.CompressImage()
                       window.Show()
                       window.CheckBox1.Checked = True
                       ' The target 10 is checked below as 10240 bytes within five per cent, that
                       ' is 9728 to 10752 bytes per file.
                       window.TextBox2.Text = "10"
                       window.RoundedButton2.PerformClick()
                       Ui.WaitFor(Function() window.RoundedButton2.Text = "开始压缩")
                       Assert.Equal({"处理完成，是否打开文件夹？"}, dialogs.Messages)
                       ' Three inputs are counted, the top-level PNG and the two subfolder
                       ' pictures, while old.jpg under the output is not.
                       Assert.Equal("已处理3张，共3张", window.Label2.Text)
                       window.Close()
                   End Using
                   Assert.Equal(4, Directory.GetFiles(output, "*", SearchOption.AllDirectories).Length)
                   ' The top-level file only swaps its extension, while the two subfolder
                   ' pictures, which would otherwise both become noise.jpg, keep their old
                   ' extension before .jpg.
                   For Each name In {"noise.jpg", Path.Combine("sub", "noise.png.jpg"), Path.Combine("sub", "noise.bmp.jpg")}
                       Dim written = New FileInfo(Path.Combine(output, name))
                       Assert.InRange(written.Length, 10240 * 0.95, 10240 * 1.05)
                       Using picture = Image.FromFile(written.FullName)
                           Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, picture.RawFormat.Guid)
                       End Using
                   Next
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub CompressionRejectsPercentagesOutsideOneToHundred()
        Ui.Run(Sub()
                   Dim output As String = Nothing
                   Dim main = StartWithFolders(output)
                   Ui.SavePicture(Path.Combine(main.TextBox1.Text, "a.jpg"), 40, 30)
                   Using dialogs As New Dialogs()
                       Dim window As New ImageTools.CompressImage()
                       window.Show()
                       window.CheckBox2.Checked = True
                       ' 0 and 101 lie just outside 1 to 100; each click brings its own message
                       ' and starts no run.
                       For Each value In {"0", "101"}
                           window.TextBox3.Text = value
                           window.RoundedButton2.PerformClick()
                       Next
                       Assert.Equal({"无效的压缩百分比。", "无效的压缩百分比。"}, dialogs.Messages)
                       window.Close()
                   End Using
                   Assert.Empty(Directory.GetFiles(output))
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub RotationTurnsAndFlipsEveryPicture()
        Ui.Run(Sub()
                   Dim output As String = Nothing
                   Dim main = StartWithFolders(output)
                   Ui.SavePicture(Path.Combine(main.TextBox1.Text, "a.png"), 40, 30, Imaging.ImageFormat.Png)
                   Directory.CreateDirectory(Path.Combine(main.TextBox1.Text, "sub"))
                   Ui.SavePicture(Path.Combine(main.TextBox1.Text, "sub", "a.png"), 20, 10, Imaging.ImageFormat.Png)
                   Dim written = Path.Combine(output, "a.png")
                   Using dialogs As New Dialogs(Function(f) DialogResult.No)
                       Dim window As New ImageTools.RotateImage()
                       window.Show()
                       ' The first mode is a quarter turn that swaps width and height, and the
                       ' second is a left-right mirror.
                       For Each mode In {window.RadioButton1, window.RadioButton7}
                           mode.Checked = True
                           window.RoundedButton1.PerformClick()
                           Ui.WaitFor(Function() window.RoundedButton1.Text = "开始处理")
                           ' Each picture once, the second run leaving out the first run's outputs.
                           Assert.Equal("已处理2张，共2张", window.Label3.Text)
                           Assert.Equal(2, Directory.GetFiles(output, "*", SearchOption.AllDirectories).Length)
                           Using result As New Bitmap(written)
                               If mode Is window.RadioButton1 Then
                                   Assert.Equal(New Size(30, 40), result.Size)
                                   Using other As New Bitmap(Path.Combine(output, "sub", "a.png"))
                                       Assert.Equal(New Size(10, 20), other.Size)
                                   End Using
                               Else
                                   ' Mirrored: the orange half is now on the right.
                                   Assert.Equal(Color.SteelBlue.ToArgb(), result.GetPixel(5, 15).ToArgb())
                                   ' SavePicture paints the left half orange (x below 20 of 40),
                                   ' so after mirroring x 5 is blue and x 34 is orange.
                                   Assert.Equal(Color.Orange.ToArgb(), result.GetPixel(34, 15).ToArgb())
                               End If
                           End Using
                       Next
                       ' One completion prompt is shown for each of the two runs.
                       Assert.Equal(2, dialogs.Messages.Count)
                       window.Close()
                   End Using
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub ShareCopiesTheLinkAndShowsTheNoteForThreeSeconds()
        Ui.Run(Sub()
                   Dim main = Ui.StartMainForm(Ui.NewFolder())
                   Dim window As New ImageTools.ShareForm()
                   window.Show()
                   window.CustomUIButton2.PerformClick()
                   ' Reading the clipboard works here because Ui.Run executes the body on an STA
                   ' thread.
                   Assert.Equal("http://tools.example", Clipboard.GetText())
                   Assert.True(window.Label2.Visible)
                   ' WaitFor pumps messages while it waits, so the window can hide its note on
                   ' this thread within the five-second limit.
                   Ui.WaitFor(Function() Not window.Label2.Visible, 5)
                   window.Close()
                   main.Dispose()
               End Sub)
    End Sub
End Class
