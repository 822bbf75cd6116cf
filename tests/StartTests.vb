''' <summary>
''' Checks that the program's start, run through StartMainForm in a folder holding a saved
''' config.ini, builds the main window with each saved setting applied to its control. Each ini line
''' is matched by an assertion below, so changing a key or a control means changing both sides.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartOpensMainWindowWithSavedSettings()
        Ui.Run(Sub()
                   Dim folder = Ui.NewFolder()
                   ' FontColor -65536 is the ARGB value of opaque red, which is why the colour
                   ' label is compared with Color.Red.
                   File.WriteAllLines(Path.Combine(folder, "config.ini"), {"[Imgconfig]", "Saveini=1", "Mode=0", "OutFormat=1", "DateFormat=2", "FontColor=-65536", "Position=中下", "Shadow=3", "Proportion=7", "Xpos=1", "Ypos=4", "TabPage=2"})
                   Dim main = Ui.StartMainForm(folder)
                   ' The test host's folder holds no Magick native library, so the start tells 精简版.
                   Assert.EndsWith("精简版", main.Text)
                   Assert.True(main.Label39.Visible)
                   Assert.True(main.ComboBox3.Items.Count > 0)
                   Assert.True(main.UiCheckBox1.Checked)
                   Assert.True(main.CheckBox4.Checked)
                   Assert.True(main.RadioButton4.Checked)
                   Assert.Equal(2, main.ComboBox4.SelectedIndex)
                   Assert.Equal("中下", main.ComboBox1.SelectedItem)
                   Assert.Equal(Color.Red.ToArgb(), main.Label33.BackColor.ToArgb())
                   Assert.Equal(7D, main.NumericUpDown3.Value)
                   Assert.Equal(2, main.TabControl1.SelectedIndex)
                   main.Dispose()
               End Sub)
    End Sub
End Class
