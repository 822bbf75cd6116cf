' Runs the main window of a batch image tool: choosing input and output folders, checking the
' chosen options, locking the controls and starting ProcessImages on a background thread, plus
' helpers that turn the options into sizes, a save format, an output folder and a file list.
' Button2_Click checks the settings in a fixed order and returns at the first failure, before any
' control is disabled. RestoreButtonState undoes that locking and applies the option rules again
' by calling the CheckBox11 handler. The text, date and image-watermark check boxes keep each
' other exclusive through their CheckedChanged handlers. Form1_Resize rescales controls from the
' sizes, locations and fonts stored in three dictionaries.
Imports System.IO
Imports System.Drawing.Imaging
Imports ImageMagick
Imports System.Threading

Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Net
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of finished images that UpdateProgress divides by imageFileCount.
    ''' </summary>
    Private processedImagesCount As Integer = 0
    Private doNotShowErrorsAgain As Boolean = False
    ''' <summary>
    ''' These three maps are keyed by control and hold the layout each control had at the reference
    ''' size. Form1_Resize moves or rescales only the controls that have an entry here.
    ''' </summary>
    Private OriginalControlSizes As New Dictionary(Of Control, Size)()
    Private OriginalControlLocations As New Dictionary(Of Control, Point)()
    Private OriginalFontSizes As New Dictionary(Of Control, Single)()
    ''' <summary>
    ''' Starts with one free slot and allows at most one, so only one caller can hold it at a time.
    ''' </summary>
    Private semaphoreSlim As New SemaphoreSlim(1, 1)

    ''' <summary>
    ''' Turns the processed count into a percentage. For example, 3 of 7 gives 42.857, which CInt
    ''' rounds to 43. With a count of zero nothing is changed, so there is no division by zero.
    ''' Math.Min keeps the bar at 100 even if more images are counted than expected.
    ''' </summary>
    Private Sub UpdateProgress()
        If imageFileCount > 0 Then
            Dim progress As Integer = CInt((processedImagesCount / CDbl(imageFileCount)) * 100)
            ProgressBar1.Value = Math.Min(progress, 100)
        End If
    End Sub

    ''' <summary>
    ''' Only a confirmed choice replaces the input folder; cancelling leaves the old text unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Using fbd As New FolderBrowserDialog()
            If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextBox1.Text = fbd.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Every check below shows a message, switches to the tab that holds the bad setting and
    ''' returns. No control has been disabled at that point, so an early return leaves the form
    ''' usable. The error-suppression setting is reset on each run so that errors can show again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        AppSettings.DoNotShowError = False
        ' If no output format is selected, the first format option is chosen so that a format is
        ' always set.
        If Not RadioButton3.Checked AndAlso Not RadioButton4.Checked AndAlso Not RadioButton5.Checked Then
            RadioButton3.Checked = True
        End If
        If CheckBox4.Checked Then
            ' Text mode needs some text unless the date or the image watermark option is on.
            If String.IsNullOrEmpty(TextBox6.Text) AndAlso Not CheckBox5.Checked AndAlso Not CheckBox11.Checked Then
                Me.Invoke(Sub()
                              MessageBox.Show("您选了添加文字/日期/水印，但没有输入内容")
                              TabControl1.SelectedIndex = 1
                          End Sub)
                Return
            End If
        End If
        If CheckBox11.Checked Then
            If String.IsNullOrEmpty(TextBox7.Text) OrElse Not File.Exists(TextBox7.Text) Then
                MessageBox.Show("您选择了添加图片水印，但没有选择图片水印或图片无效。", "提示", MessageBoxButtons.OK)
                TabControl1.SelectedIndex = 1
                Return
            End If
        End If
        ' The input folder must exist. An empty or missing path stops the run here.
        Dim folderPath As String = TextBox1.Text
        If String.IsNullOrEmpty(folderPath) OrElse Not Directory.Exists(folderPath) Then
            Me.Invoke(Sub()
                          MessageBox.Show("请选择有效的文件夹。")
                      End Sub)
            Return
        End If

        Dim saveFolder As String

        ' The second UI check box sends output to an ImageTools folder under the user's documents,
        ' and the typed path is then ignored.
        If UiCheckBox2.Checked Then
            saveFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ImageTools")
        Else
            If String.IsNullOrWhiteSpace(UiTextBox1.Text) Then
                MessageBox.Show("输出目录为空", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedIndex = 3
                Return
            Else
                saveFolder = UiTextBox1.Text
                ' The output folder or its parent has to exist (a drive root has no parent).
                ' CreateSaveFolder creates the folder itself when the batch starts.
                If Not Directory.Exists(saveFolder) AndAlso Not Directory.Exists(Path.GetDirectoryName(saveFolder)) Then
                    MessageBox.Show("无效的保存目录", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TabControl1.SelectedIndex = 3
                    Return
                End If
            End If
        End If


        ' The comparison is on the path text only and ignores case. The documents folder path is
        ' compared in the same way.
        If folderPath.Equals(saveFolder, StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show("输出目录和文件所在目录不能是同一个，请重新选择")
            UiTextBox1.Clear()
            TabControl1.SelectedIndex = 3
            Return
        End If

        If CheckBox2.Checked Then
            If String.IsNullOrEmpty(TextBox5.Text) Then
                Me.Invoke(Sub()
                              MessageBox.Show("请输入有效的DPI。")
                              TabControl1.SelectedIndex = 2
                              RestoreButtonState()
                          End Sub)
                Return
            End If
        End If

        ' The two size modes need their own fields. Size mode needs width and height, and
        ' percentage mode needs the percentage.
        If RadioButton1.Checked Then
            If String.IsNullOrEmpty(TextBox2.Text) OrElse String.IsNullOrEmpty(TextBox3.Text) Then
                MessageBox.Show("请填写尺寸的长宽值。")
                TabControl1.SelectedIndex = 0
                Return
            End If
        ElseIf RadioButton2.Checked Then
            If String.IsNullOrEmpty(TextBox4.Text) Then
                MessageBox.Show("请填写缩放百分比值。")
                TabControl1.SelectedIndex = 0
                Return
            End If
        End If

        ' From here on, every option control is disabled so that the settings can't change while
        ' the background run reads them. RestoreButtonState enables the same list again.
        Button2.Text = "正在处理中..."
        Button2.Enabled = False
        Label5.Visible = True

        Button1.Enabled = False
        CheckBox2.Enabled = False
        CheckBox1.Enabled = False
        TextBox4.Enabled = False
        TextBox3.Enabled = False
        TextBox2.Enabled = False

        RadioButton1.Enabled = False
        RadioButton2.Enabled = False

        RadioButton3.Enabled = False
        RadioButton4.Enabled = False
        RadioButton5.Enabled = False

        TextBox5.Enabled = False

        Label17.Visible = True

        CheckBox3.Enabled = False
        RadioButton7.Enabled = False
        CheckBox4.Enabled = False
        TextBox6.Enabled = False
        ComboBox3.Enabled = False
        ComboBox1.Enabled = False
        CheckBox5.Enabled = False
        ComboBox4.Enabled = False
        NumericUpDown3.Enabled = False
        NumericUpDown2.Enabled = False
        NumericUpDown1.Enabled = False
        CheckBox6.Enabled = False
        CheckBox7.Enabled = False
        NumericUpDown4.Enabled = False
        CheckBox8.Enabled = False
        CheckBox9.Enabled = False
        Button4.Enabled = False
        Label33.Enabled = False
        CheckBox10.Enabled = False
        CheckBox11.Enabled = False
        Button5.Enabled = False
        NumericUpDown5.Enabled = False

        Label5.Visible = True



        UiCheckBox2.Enabled = False
        UiCheckBox3.Enabled = False
        UiTextBox1.Enabled = False
        SelectButton.Enabled = False

        ' Label5 and Label17 become visible above, so they are positioned now, while their sizes
        ' are known.
        UpdateLabel5Position()
        CenterLabel(Label17)

        ' A background thread does not keep the process alive after the form closes.
        Dim processingThread As New Thread(AddressOf ProcessImages)
        processingThread.IsBackground = True
        processingThread.Start()
        ProgressBar1.Visible = True

        ' The preview window is closed once the batch has started.
        If form2Instance IsNot Nothing AndAlso Not form2Instance.IsDisposed Then
            form2Instance.Close()
        End If
    End Sub


    ''' <summary>
    ''' Fills only the values for the selected size mode and leaves the other ByRef arguments as
    ''' they came in. The percentage is turned into a fraction: for example, 150 becomes 1.5. A
    ''' field that does not parse yields 0.
    ''' </summary>
    Private Function ValidateAndSetDimensions(ByRef targetWidth As Integer, ByRef targetHeight As Integer, ByRef percentage As Single) As Boolean
        If RadioButton1.Checked Then
            Integer.TryParse(TextBox2.Text, targetWidth)
            Integer.TryParse(TextBox3.Text, targetHeight)
        ElseIf RadioButton2.Checked Then
            Single.TryParse(TextBox4.Text, percentage)
            percentage = percentage / 100
        End If
        Return True
    End Function

    ''' <summary>
    ''' JPEG is the starting value, so it is kept when no format option is checked. The third option
    ''' sets the format to Nothing and leaves the extension as ".jpg".
    ''' </summary>
    Private Function SetSaveFormat(ByRef saveFormat As ImageFormat, ByRef saveExtension As String) As Boolean
        saveFormat = ImageFormat.Jpeg
        saveExtension = ".jpg"
        If RadioButton3.Checked Then
            saveFormat = ImageFormat.Jpeg
            saveExtension = ".jpg"
        ElseIf RadioButton4.Checked Then
            saveFormat = ImageFormat.Png
            saveExtension = ".png"
        ElseIf RadioButton5.Checked Then
            saveFormat = Nothing
        End If

        If saveFormat Is Nothing AndAlso Not (RadioButton3.Checked OrElse RadioButton4.Checked OrElse RadioButton5.Checked) Then
            saveFormat = ImageFormat.Jpeg
            saveExtension = ".jpg"
        End If

        Return True
    End Function

    ''' <summary>
    ''' Resolves the output folder with the same rule as Button2_Click. Directory.CreateDirectory
    ''' also creates any missing parent folders.
    ''' </summary>
    Private Function CreateSaveFolder() As String
        Dim saveFolder As String
        If UiCheckBox2.Checked Then
            saveFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ImageTools")
        Else
            saveFolder = UiTextBox1.Text
        End If

        If Not IO.Directory.Exists(saveFolder) Then
            IO.Directory.CreateDirectory(saveFolder)
        End If

        Return saveFolder
    End Function

    ''' <summary>
    ''' CheckBox10 decides whether subfolders are searched.
    ''' </summary>
    Private Function GetImageFiles(folderPath As String) As String()
        Dim scope As SearchOption

        If CheckBox10.Checked Then
            scope = SearchOption.AllDirectories
        Else
            scope = SearchOption.TopDirectoryOnly
        End If

        ' A pattern with a three-letter extension also matches longer extensions that begin with
        ' it, so "*.tif" also returns ".tiff" files. Union removes these duplicates, so each file
        ' appears once.
        Return Directory.GetFiles(folderPath, "*.jpg", scope) _
        .Union(Directory.GetFiles(folderPath, "*.jpeg", scope)) _
        .Union(Directory.GetFiles(folderPath, "*.png", scope)) _
        .Union(Directory.GetFiles(folderPath, "*.bmp", scope)) _
        .Union(Directory.GetFiles(folderPath, "*.gif", scope)) _
        .Union(Directory.GetFiles(folderPath, "*.tiff", scope)) _
        .Union(Directory.GetFiles(folderPath, "*.tif", scope)) _
        .ToArray()
    End Function

    ''' <summary>
    ''' Enables again every control that Button2_Click disabled and restores the button caption.
    ''' </summary>
    Private Sub RestoreButtonState()
        Button2.Text = "一键处理"
        Button2.Enabled = True
        Button1.Enabled = True
        CheckBox2.Enabled = True
        CheckBox1.Enabled = True
        TextBox4.Enabled = True
        TextBox3.Enabled = True
        TextBox2.Enabled = True

        RadioButton1.Enabled = True
        RadioButton2.Enabled = True

        RadioButton3.Enabled = True
        RadioButton4.Enabled = True
        RadioButton5.Enabled = True


        TextBox5.Enabled = True

        Label17.Visible = False

        CheckBox3.Enabled = True
        RadioButton7.Enabled = True
        CheckBox4.Enabled = True
        TextBox6.Enabled = True
        ComboBox3.Enabled = True
        ComboBox1.Enabled = True
        CheckBox5.Enabled = True
        ComboBox4.Enabled = True
        NumericUpDown3.Enabled = True
        NumericUpDown2.Enabled = True
        NumericUpDown1.Enabled = True
        CheckBox6.Enabled = True
        CheckBox7.Enabled = True
        NumericUpDown4.Enabled = True
        CheckBox8.Enabled = True
        CheckBox9.Enabled = True
        Button4.Enabled = True
        Label33.Enabled = True
        CheckBox10.Enabled = True
        CheckBox11.Enabled = True
        ' NumericUpDown5 follows CheckBox3 here, just as CheckBox3_CheckedChanged does. With the
        ' image watermark its handler enables Button5 and locks the text controls again, and
        ' TextBox6 stays locked while the date option is on.
        If CheckBox3.Checked = True Then
            NumericUpDown5.Enabled = True
        Else
            NumericUpDown5.Enabled = False
        End If
        If CheckBox11.Checked = True Then
            CheckBox11_CheckedChanged(CheckBox11, EventArgs.Empty)
        End If

        ' Label5's position depends on Button2, so it is set again after the button changes.
        UpdateLabel5Position()

        ' This runs after the CheckBox11 handler, which may have enabled TextBox6 again.
        If CheckBox5.Checked Then
            TextBox6.Enabled = False
        End If

        UiCheckBox2.Enabled = True
        UiCheckBox3.Enabled = True
        UiTextBox1.Enabled = True
        SelectButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Opens the output folder, creating it first if it does not exist. An empty custom path stops
    ''' with a warning.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim saveFolder As String

        If UiCheckBox2.Checked Then
            saveFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ImageTools")
        Else

            If String.IsNullOrWhiteSpace(UiTextBox1.Text) Then
                MessageBox.Show("输出目录为空", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            Else
                saveFolder = UiTextBox1.Text
            End If

        End If

        If Not Directory.Exists(saveFolder) Then
            Directory.CreateDirectory(saveFolder)
        End If

        ' An Explorer window counts as a match when its title contains the last segment of the
        ' output path. The first match is restored and brought to the front. Otherwise a new
        ' Explorer window is opened.
        Dim processes() As Process = Process.GetProcessesByName("explorer")
        Dim hWnd As IntPtr = IntPtr.Zero

        For Each p As Process In processes
            ' The trailing separators are trimmed so that a path such as "D:\out\" gives "out" and
            ' not an empty name. An empty name would match every window title.
            If p.MainWindowTitle.Contains(Path.GetFileName(saveFolder.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar))) Then
                hWnd = p.MainWindowHandle
                ShowWindow(hWnd, SW_RESTORE)
                SetForegroundWindow(hWnd)
                Exit For
            End If
        Next

        If hWnd = IntPtr.Zero Then
            ' The path is wrapped in quotes so that folders with spaces reach Explorer as one
            ' argument.
            Process.Start("explorer.exe", """" & saveFolder & """")
        End If
    End Sub


    ''' <summary>
    ''' The inner edit box of NumericUpDown5 becomes read-only, so its value changes only through
    ''' the arrows. First() throws if the control has no TextBox child.
    ''' </summary>
    Private Sub ConfigureNumericUpDown()
        Dim upDown As NumericUpDown = NumericUpDown5
        Dim innerBox = upDown.Controls.OfType(Of TextBox)().First()
        innerBox.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Looks for the native ImageMagick Q8 library in the startup folder. A file counts only if it
    ''' exists and reports a product name. Either of the two architectures is enough, and that
    ''' choice sets the window title and whether Label39 is shown.
    ''' </summary>
    Private Sub CheckForDllFiles()
        Dim x64Path As String = Path.Combine(Application.StartupPath, "Magick.Native-Q8-x64.dll")
        Dim x86Path As String = Path.Combine(Application.StartupPath, "Magick.Native-Q8-x86.dll")

        Dim isX64Valid As Boolean = File.Exists(x64Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x64Path).ProductName)
        Dim isX86Valid As Boolean = File.Exists(x86Path) AndAlso Not String.IsNullOrEmpty(FileVersionInfo.GetVersionInfo(x86Path).ProductName)

        If Not isX64Valid AndAlso Not isX86Valid Then
            Label39.Visible = True
            Me.Text = "网之映图片批量处理工具 - 精简版"
        Else
            Label39.Visible = False
            Me.Text = "网之映图片批量处理工具 - 专业版"
        End If
    End Sub

    ''' <summary>
    ''' ProcessBar2 follows a WebClient download's percentage.
    ''' </summary>
    Private Sub Client_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        ProcessBar2.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Reads one key from INI text without a parser. For example, with "[a]\r\nk=1\r\n[b]" and
    ''' section "a", the text up to "[b]" is searched and "1" is returned. A missing section, a
    ''' missing key or any exception gives an empty string.
    ''' </summary>
    Private Function GetIniValue(ByVal iniContent As String, section As String, key As String) As String
        Try
            Dim sectionIndex As Integer = iniContent.IndexOf("[" & section & "]")
            If sectionIndex = -1 Then
                Return String.Empty
            End If

            ' The search starts after the opening bracket of this section, so it finds where the
            ' next section begins.
            Dim nextSectionIndex As Integer = iniContent.IndexOf("[", sectionIndex + 1)
            If nextSectionIndex = -1 Then
                nextSectionIndex = iniContent.Length
            End If

            Dim sectionContent As String = iniContent.Substring(sectionIndex, nextSectionIndex - sectionIndex)

            ' The key must begin its line and be followed directly by "=". Spaces before the "="
            ' prevent a match.
            Dim line As String = sectionContent.Split(New String() {Environment.NewLine}, StringSplitOptions.None).FirstOrDefault(Function(l) l.StartsWith(key & "="))
            If String.IsNullOrEmpty(line) Then
                Return String.Empty
            End If

            ' Everything after the first "=" is returned. For example, "k=a=b" gives "a=b".
            Return line.Split(New Char() {"="c}, 2)(1).Trim()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Sets the background of Label33 to the chosen color, just as Label33_Click does.
    ''' </summary>
    Private Sub Label22_Click(sender As Object, e As EventArgs)
        Dim dialog As New ColorDialog()
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim selectedColor As Color = dialog.Color
            Label33.BackColor = selectedColor
        End If
    End Sub

    ''' <summary>
    ''' Fills ComboBox3 with the names of the installed font families. If the SimSun family name is
    ''' not present, IndexOf returns -1 and nothing is selected.
    ''' </summary>
    Private Sub LoadSystemFonts()

        ComboBox3.Items.Clear()

        Dim fontCollection As New System.Drawing.Text.InstalledFontCollection()
        Dim fontFamilies() As FontFamily = fontCollection.Families

        For Each family As FontFamily In fontFamilies
            ComboBox3.Items.Add(family.Name)
        Next

        If ComboBox3.Items.Count > 0 Then
            ComboBox3.SelectedIndex = ComboBox3.Items.IndexOf("宋体")
        End If
    End Sub

    ''' <summary>
    ''' Places Label5 centered 5 pixels below Button2. The division gives a Double, and the result
    ''' is rounded when it is stored as an Integer: Left 100 and Width 75 give 137.5, which becomes
    ''' 138.
    ''' </summary>
    Private Sub UpdateLabel5Position()

        Dim buttonCenterX As Integer = Button2.Left + Button2.Width / 2

        Label5.Left = buttonCenterX - Label5.Width / 2

        Label5.Top = Button2.Bottom + 5
    End Sub

    ''' <summary>
    ''' Each recorded control gets its original size and location scaled by the ratio of the current
    ''' client size to the original one. For example, with an original width of 800 and a client
    ''' width of 1000, the scale is 1.25, so X 100 and width 200 become 125 and 250. Fonts scale by
    ''' the height ratio only, with a minimum of 1 point.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim scaleX As Single = CSng(Me.ClientSize.Width) / OriginalWidth
        Dim scaleY As Single = CSng(Me.ClientSize.Height) / OriginalHeight

        For Each ctrl As Control In Me.Controls
            If OriginalControlSizes.ContainsKey(ctrl) Then
                Dim newSize As Size = New Size(CInt(OriginalControlSizes(ctrl).Width * scaleX), CInt(OriginalControlSizes(ctrl).Height * scaleY))
                Dim newLocation As Point = New Point(CInt(OriginalControlLocations(ctrl).X * scaleX), CInt(OriginalControlLocations(ctrl).Y * scaleY))
                ctrl.Size = newSize
                ctrl.Location = newLocation
                If OriginalFontSizes.ContainsKey(ctrl) Then
                    Dim originalFontSize As Single = OriginalFontSizes(ctrl)
                    Dim newFontSize As Single = originalFontSize * scaleY
                    If newFontSize <= 0 Then newFontSize = 1.0F
                    ctrl.Font = New Font(ctrl.Font.FontFamily, newFontSize, ctrl.Font.Style)
                End If
            End If

            ' Child controls are handled at three fixed depths: the form, its group boxes, and the
            ' tab pages together with the group boxes on them. Controls nested deeper are not
            ' scaled.
            If TypeOf ctrl Is GroupBox Then
                Dim parentGroup As GroupBox = CType(ctrl, GroupBox)
                For Each childCtrl As Control In parentGroup.Controls
                    If OriginalControlSizes.ContainsKey(childCtrl) Then
                        Dim childNewSize As Size = New Size(CInt(OriginalControlSizes(childCtrl).Width * scaleX), CInt(OriginalControlSizes(childCtrl).Height * scaleY))
                        Dim childNewLocation As Point = New Point(CInt(OriginalControlLocations(childCtrl).X * scaleX), CInt(OriginalControlLocations(childCtrl).Y * scaleY))
                        childCtrl.Size = childNewSize
                        childCtrl.Location = childNewLocation
                        If OriginalFontSizes.ContainsKey(childCtrl) Then
                            Dim originalFontSize As Single = OriginalFontSizes(childCtrl)
                            Dim newFontSize As Single = originalFontSize * scaleY
                            If newFontSize <= 0 Then newFontSize = 1.0F
                            childCtrl.Font = New Font(childCtrl.Font.FontFamily, newFontSize, childCtrl.Font.Style)
                        End If
                    End If
                Next
            End If

            If TypeOf ctrl Is TabControl Then
                Dim tabs As TabControl = CType(ctrl, TabControl)
                For Each page As TabPage In tabs.TabPages
                    For Each tabPageChildCtrl As Control In page.Controls
                        If OriginalControlSizes.ContainsKey(tabPageChildCtrl) Then
                            Dim tabPageChildNewSize As Size = New Size(CInt(OriginalControlSizes(tabPageChildCtrl).Width * scaleX), CInt(OriginalControlSizes(tabPageChildCtrl).Height * scaleY))
                            Dim tabPageChildNewLocation As Point = New Point(CInt(OriginalControlLocations(tabPageChildCtrl).X * scaleX), CInt(OriginalControlLocations(tabPageChildCtrl).Y * scaleY))
                            tabPageChildCtrl.Size = tabPageChildNewSize
                            tabPageChildCtrl.Location = tabPageChildNewLocation
                            If OriginalFontSizes.ContainsKey(tabPageChildCtrl) Then
                                Dim originalFontSize As Single = OriginalFontSizes(tabPageChildCtrl)
                                Dim newFontSize As Single = originalFontSize * scaleY
                                If newFontSize <= 0 Then newFontSize = 1.0F
                                tabPageChildCtrl.Font = New Font(tabPageChildCtrl.Font.FontFamily, newFontSize, tabPageChildCtrl.Font.Style)
                            End If
                        End If

                        If TypeOf tabPageChildCtrl Is GroupBox Then
                            Dim groupBoxTabPageChild As GroupBox = CType(tabPageChildCtrl, GroupBox)
                            For Each groupBoxChildCtrl As Control In groupBoxTabPageChild.Controls
                                If OriginalControlSizes.ContainsKey(groupBoxChildCtrl) Then
                                    Dim groupBoxChildNewSize As Size = New Size(CInt(OriginalControlSizes(groupBoxChildCtrl).Width * scaleX), CInt(OriginalControlSizes(groupBoxChildCtrl).Height * scaleY))
                                    Dim groupBoxChildNewLocation As Point = New Point(CInt(OriginalControlLocations(groupBoxChildCtrl).X * scaleX), CInt(OriginalControlLocations(groupBoxChildCtrl).Y * scaleY))
                                    groupBoxChildCtrl.Size = groupBoxChildNewSize
                                    groupBoxChildCtrl.Location = groupBoxChildNewLocation
                                    If OriginalFontSizes.ContainsKey(groupBoxChildCtrl) Then
                                        Dim originalFontSize As Single = OriginalFontSizes(groupBoxChildCtrl)
                                        Dim newFontSize As Single = originalFontSize * scaleY
                                        If newFontSize <= 0 Then newFontSize = 1.0F
                                        groupBoxChildCtrl.Font = New Font(groupBoxChildCtrl.Font.FontFamily, newFontSize, groupBoxChildCtrl.Font.Style)
                                    End If
                                End If
                            Next
                        End If
                    Next
                Next
            End If
        Next

        ' Labels that were centered are centered again after scaling, because their widths and
        ' their parents have changed.
        UpdateLabel5Position()

        CenterLabelsHorizontally(Label13)
        CenterLabelsHorizontally(Label24)
        CenterLabelsHorizontally(Label37)

        CenterLabel(Label8)
        CenterLabel(Label17)
    End Sub

    ''' <summary>
    ''' Centers the label within its GroupBox and keeps its Y position. For example, a client width
    ''' of 300 and a label width of 100 give a Left of 100. Labels that are not in a GroupBox are
    ''' left alone.
    ''' </summary>
    Private Sub CenterLabelsHorizontally(target As Label)
        Dim parentGroup As GroupBox = TryCast(target.Parent, GroupBox)
        If parentGroup Is Nothing Then
            Return
        End If

        Dim newLeft As Integer = CInt((parentGroup.ClientSize.Width - target.Width) / 2)
        target.Location = New Point(newLeft, target.Location.Y)
    End Sub

    ''' <summary>
    ''' Centers the label horizontally on the form's client area, even when it sits inside another
    ''' container.
    ''' </summary>
    Private Sub CenterLabel(target As Label)
        Dim formWidth As Integer = Me.ClientSize.Width
        Dim newLeft As Integer = CInt((formWidth - target.Width) / 2)
        target.Location = New Point(newLeft, target.Location.Y)
    End Sub

    ''' <summary>
    ''' Checking this box clears and locks the text box and turns off the text and image-watermark
    ''' options. Unchecking it unlocks the text box.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            CheckBox4.Checked = False
            TextBox6.Text = ""
            TextBox6.Enabled = False
            CheckBox11.Checked = False
        Else
            TextBox6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turning this on switches off the two other options and unlocks the text box. Turning it off
    ''' changes nothing else.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            CheckBox5.Checked = False
            CheckBox11.Checked = False
            TextBox6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens a single preview window for the input folder, using the current text and the date
    ''' option. Only the top folder is searched, and extensions are compared in lower case against
    ''' the list below. If the preview window is already open, it is brought to the front instead.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim folderPath As String = TextBox1.Text
        Dim inputText As String = TextBox6.Text
        Dim addDate As Boolean = CheckBox5.Checked

        Try
            If Not Directory.Exists(folderPath) Then
                MessageBox.Show("指定的文件夹路径无效或不存在。", "无法预览", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim imageExtensions As String() = {".jpg", ".jpeg", ".png", ".tiff", ".ico", ".bmp"}

            Dim imageFiles As String() = Directory.GetFiles(folderPath).
        Where(Function(filePath) imageExtensions.Contains(Path.GetExtension(filePath).ToLower())).
        ToArray()

            If imageFiles.Length = 0 Then
                MessageBox.Show("文件夹中没有找到图片文件。", "无法预览", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If form2Instance Is Nothing OrElse form2Instance.IsDisposed Then
                form2Instance = New Form2(folderPath, inputText, addDate, Me)
                form2Instance.Show()
            Else
                form2Instance.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show("预览效果时出现问题，请检查图片格式。", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckBox8 and CheckBox9 work like a pair of radio buttons: one is always checked. Unchecking
    ''' the only checked box checks it again, which raises this handler once more.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked Then
            CheckBox9.Checked = False
        Else
            If CheckBox9.Checked = False Then
                CheckBox8.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then
            CheckBox8.Checked = False
        Else
            If CheckBox8.Checked = False Then
                CheckBox9.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The chosen path goes into TextBox7, which Button2_Click checks on disk before a run.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Using fileDialog As New OpenFileDialog()
            fileDialog.Filter = "Image Files (*.png;*.jpg;*.jpeg)|*.png;*.jpg;*.jpeg"
            fileDialog.Title = "选择需要添加的水印图片"

            If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextBox7.Text = fileDialog.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The watermark choice is made first because the CheckBox5 handler may enable TextBox6.
    ''' Setting TextBox6 afterwards makes this handler's value win.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = True Then
            CheckBox5.Checked = False
            CheckBox4.Checked = False
            TextBox6.Enabled = False
            NumericUpDown3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox3.Enabled = False
            CheckBox7.Enabled = False
            Button5.Enabled = True
            NumericUpDown4.Enabled = False
            CheckBox6.Enabled = False
            Label33.Enabled = False
        Else
            ' The text box stays locked if the date option is still on.
            TextBox6.Enabled = Not CheckBox5.Checked
            NumericUpDown3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox3.Enabled = True
            CheckBox7.Enabled = True
            Button5.Enabled = False
            NumericUpDown4.Enabled = True
            CheckBox6.Enabled = True
            Label33.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' NumericUpDown5 can be used only while CheckBox3 is on. RestoreButtonState follows the same
    ''' rule.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        NumericUpDown5.Enabled = CheckBox3.Checked
    End Sub

    ''' <summary>
    ''' Explains the concurrency multiplier: the CPU's logical cores times the chosen factor, from 1
    ''' to 20.
    ''' </summary>
    Private Sub Label28_Click(sender As Object, e As EventArgs) Handles Label28.Click
        MessageBox.Show("并发倍数是CPU逻辑核心的倍数，如果CPU是4核心4线程，输入2就是最高并发8线程，8核心8线程2倍就是最高并发16线程，默认2倍，限制最低1倍（即多少核心多少并发量），最高20倍，性能较好可以多点，性能较低建议4以内。数字越高，速度越快，过高可能引起卡顿甚至程序、系统崩溃", "CPU线程并发倍数")
    End Sub

    ''' <summary>
    ''' The four numeric text boxes get the character filter. The combo box defaults are set after
    ''' InitializeComponent has loaded their items.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MagickNative.Open()
        AddHandler TextBox5.TextChanged, AddressOf TextBox_TextChanged
        AddHandler TextBox2.TextChanged, AddressOf TextBox_TextChanged
        AddHandler TextBox3.TextChanged, AddressOf TextBox_TextChanged
        AddHandler TextBox4.TextChanged, AddressOf TextBox_TextChanged
        SetDefaultComboBoxValues()
    End Sub

    ''' <summary>
    ''' Keeps only digits and dots. For example, "12a.5" becomes "12.5". The number format is not
    ''' checked, so "1.2.3" stays as it is. Setting Text raises this handler again, but the second
    ''' pass removes nothing, so it stops there. The caret is moved to the end of the text.
    ''' </summary>
    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs)
        Dim box As Sunny.UI.UITextBox = CType(sender, Sunny.UI.UITextBox)
        Dim currentText As String = box.Text
        Dim validCharacters As String = "0123456789."
        Dim cleanedText As New StringBuilder()

        For Each c As Char In currentText
            If validCharacters.Contains(c) Then
                cleanedText.Append(c)
            End If
        Next

        If cleanedText.ToString() <> currentText Then
            box.Text = cleanedText.ToString()
            box.SelectionStart = box.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Each default is set only when its list has items.
    ''' </summary>
    Private Sub SetDefaultComboBoxValues()
        If ComboBox4.Items.Count > 0 Then
            ComboBox4.SelectedIndex = 3
        End If
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens the About form.
    ''' </summary>
    Private Sub Label31_Click(sender As Object, e As EventArgs) Handles Label31.Click
        My.Forms.About.Show()
    End Sub

    ''' <summary>
    ''' Opens the support page in the default browser. If no browser can be started, an error
    ''' message is shown instead.
    ''' </summary>
    Private Sub Label32_Click(sender As Object, e As EventArgs) Handles Label32.Click
        Try
            Process.Start("https://support.example/chat")
        Catch ex As Exception
            MessageBox.Show("无法打开浏览器。请检查系统中已正确配置默认浏览器。", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The label's background shows the color that was picked. Cancelling keeps the old color.
    ''' </summary>
    Private Sub Label33_Click(sender As Object, e As EventArgs) Handles Label33.Click
        Using dialog As New ColorDialog()
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim selectedColor As Color = dialog.Color
                Label33.BackColor = selectedColor
            End If
        End Using
    End Sub


End Class
