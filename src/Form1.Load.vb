' Runs the main window's startup and two async helpers. On load, the form starts the remote banner
' lookup and configures its numeric inputs. It records each reachable control's original size,
' position and font size in three dictionaries. When the saved Saveini flag is set, it restores
' the previous session's choices from config.ini, and a command-line argument can then jump
' straight to the ImagesConvert window. The batch routine handles images one at a time and pauses
' on errors for a dialog whose choices persist in AppSettings, while DownloadFileAsync fetches a
' file and reports progress to ProcessBar2.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Spin.Down
Imports ExifLib
Imports ImageMagick
Imports ImageMagick.Formats
Imports MetadataExtractor
Imports MetadataExtractor.Formats.Exif
Imports Sunny.UI

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Processes the files one after another in array order, awaiting each before starting the
    ''' next, and returns how many finished without an exception; for example, 5 files with 2
    ''' failures return 3. Failures that are not cancelled still count towards processedImagesCount,
    ''' so progress can reach the total even when the success count does not.
    ''' </summary>
    Private Async Function ProcessImagesWithoutThreadsAsync(imageFiles As String(), saveFolder As String, targetWidth As Integer, targetHeight As Integer, percentage As Single, saveFormat As ImageFormat, saveExtension As String) As Task(Of Integer)
        Dim processCount As Integer = 0
        ' Copied once, so ticking the "do not show again" box in one dialog suppresses the dialogs
        ' for the rest of this batch as well as for later batches.
        Dim skipErrors As Boolean = AppSettings.DoNotShowError
        For Each imageFile As String In imageFiles
            Try
                Await ProcessImageAsync(imageFile, saveFolder, targetWidth, targetHeight, percentage, saveFormat, saveExtension)
                ' The increment is marshalled to the UI thread, so processCount is only changed
                ' there.
                Me.Invoke(Sub()
                              processCount += 1
                          End Sub)
            Catch ex As Exception
                If Not skipErrors Then
                    Dim errorForm As New ErrorForm()
                    errorForm.Text = "处理图片时出错"
                    errorForm.lblMessage.Text = "处理图片时出错: " & ex.Message
                    errorForm.Owner = Me ' 设置父窗体
                    Dim result As DialogResult = errorForm.ShowDialog()

                    ' Read after ShowDialog returns, and written back to AppSettings even when it
                    ' is unchanged.
                    skipErrors = errorForm.DoNotShowAgain ' 获取 "不再显示" 的状态
                    AppSettings.DoNotShowError = skipErrors
                    If result = DialogResult.Cancel Then
                        ' Thrown from inside the Catch, so it leaves both the loop and the method.
                        ' The current image is not added to processedImagesCount, the remaining
                        ' files are not attempted, and the caller receives the exception instead
                        ' of a count.
                        Throw New OperationCanceledException() ' 抛出取消异常
                    End If

                End If
            End Try

            ' Every image, failed or not, advances the shared progress counter.
            processedImagesCount += 1
            UpdateProgress()
        Next
        Return processCount
    End Function

    ''' <summary>
    ''' Returns True only when the download completes. Any failure, including a malformed URL that
    ''' makes the Uri constructor throw, yields False rather than an exception. ProcessBar2 is shown
    ''' and reset first and is not hidden again here, whatever the outcome.
    ''' </summary>
    Private Async Function DownloadFileAsync(url As String, targetPath As String) As Task(Of Boolean)
        ProcessBar2.Visible = True
        ProcessBar2.Value = 0
        Try
            Using client As New Net.WebClient
                ' Client_DownloadProgressChanged receives the progress events raised while the
                ' awaited download runs.
                AddHandler client.DownloadProgressChanged, AddressOf Client_DownloadProgressChanged
                Await client.DownloadFileTaskAsync(New Uri(url), targetPath)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Async Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' GetURL is an Async Sub, so the Action given to Task.Run returns at its first pending
        ' await. This Await therefore ends before the banner settings are read, and the rest of
        ' the load does not wait for the network.
        Await Task.Run(New Action(AddressOf GetURL))
        CheckForDllFiles()

        ConfigureNumericUpDown()
        Label17.BackColor = Color.Transparent
        ' Mod 100 keeps the bar's value between 0 and 99; for example, a designer value of 100
        ' becomes 0.
        ProgressBar1.Value = ProgressBar1.Value Mod 100
        ' 请求刷新 ProgressBar1

        ProgressBar1.Refresh()

        ' Two decimals with a 0.1 step, so the arrows move 1.00 to 1.10 while typed values can
        ' still hold hundredths.
        NumericUpDown4.DecimalPlaces = 2
        NumericUpDown4.Increment = 0.1D

        NumericUpDown3.DecimalPlaces = 2
        NumericUpDown3.Increment = 0.1D

        NumericUpDown2.DecimalPlaces = 2
        NumericUpDown2.Increment = 0.1D

        NumericUpDown1.DecimalPlaces = 2
        NumericUpDown1.Increment = 0.1D

        Label5.TextAlign = ContentAlignment.MiddleCenter

        UpdateLabel5Position()

        LoadSystemFonts()

        ' The client size at load is the baseline that the stored control measurements belong to.
        OriginalWidth = ClientSize.Width
        OriginalHeight = ClientSize.Height

        ' 使用 Dictionary 保存所有控件及其原始大小、位置和字体大小
        OriginalControlSizes = New Dictionary(Of Control, Size)
        OriginalControlLocations = New Dictionary(Of Control, Point)
        OriginalFontSizes = New Dictionary(Of Control, Single)

        ' Only three levels are recorded: top-level controls, the direct children of a top-level
        ' GroupBox, and controls on TabControl pages together with the direct children of
        ' GroupBoxes on those pages. Controls nested deeper, or inside other containers such as
        ' Panel, get no entries. Assigning through the indexer overwrites instead of throwing if a
        ' control is met twice.
        For Each ctrl As Control In Controls
            OriginalControlSizes(ctrl) = ctrl.Size
            OriginalControlLocations(ctrl) = ctrl.Location
            OriginalFontSizes(ctrl) = ctrl.Font.Size

            ' 继续添加可能存在的子控件
            If TypeOf ctrl Is GroupBox Then
                Dim groupBox As GroupBox = DirectCast(ctrl, GroupBox)

                For Each innerCtrl As Control In groupBox.Controls
                    OriginalControlSizes(innerCtrl) = innerCtrl.Size
                    OriginalControlLocations(innerCtrl) = innerCtrl.Location
                    OriginalFontSizes(innerCtrl) = innerCtrl.Font.Size
                Next
            End If

            If TypeOf ctrl Is TabControl Then
                Dim tabControl As TabControl = DirectCast(ctrl, TabControl)

                For Each tabPage As TabPage In tabControl.TabPages
                    For Each innerCtrl As Control In tabPage.Controls
                        OriginalControlSizes(innerCtrl) = innerCtrl.Size
                        OriginalControlLocations(innerCtrl) = innerCtrl.Location
                        OriginalFontSizes(innerCtrl) = innerCtrl.Font.Size

                        ' 如果 TabPage 中的控件也包含 GroupBox，可以继续处理
                        If TypeOf innerCtrl Is GroupBox Then
                            Dim groupBox As GroupBox = DirectCast(innerCtrl, GroupBox)

                            For Each innerGroupBoxCtrl As Control In groupBox.Controls
                                OriginalControlSizes(innerGroupBoxCtrl) = innerGroupBoxCtrl.Size
                                OriginalControlLocations(innerGroupBoxCtrl) = innerGroupBoxCtrl.Location
                                OriginalFontSizes(innerGroupBoxCtrl) = innerGroupBoxCtrl.Font.Size
                            Next
                        End If
                    Next
                Next
            End If
        Next


        ' 创建 IniFile 对象
        Dim iniFile As New IniFile("config.ini")

        Dim saveIniValue As String = iniFile.ReadString("Imgconfig", "Saveini", "0")
        ' Settings are restored only when Saveini is exactly "1"; otherwise the designer defaults
        ' remain.
        UiCheckBox1.Checked = saveIniValue = "1"
        If saveIniValue = "1" Then
            ' Mode, SaveMode and OutFormat each select one control from a fixed set. A value
            ' outside the listed cases leaves all of those controls unchanged.
            Dim modeValue As String = iniFile.ReadString("Imgconfig", "Mode", "0")
            ' 根据读取到的值设置"单图水印"CheckBox的选中状态
            Select Case modeValue
                Case "0"
                    CheckBox4.Checked = True
                Case "1"
                    CheckBox5.Checked = True
                Case "2"
                    CheckBox11.Checked = True
            End Select

            Dim saveModeValue As String = iniFile.ReadString("Imgconfig", "SaveMode", "0")
            ' 根据读取到的值设置"同路径"和"另存路径"CheckBox的选中状态
            Select Case saveModeValue
                Case "0"
                    UiCheckBox2.Checked = True
                Case "1"
                    UiCheckBox3.Checked = True
                    ' SavePath is only read when saving to a separate folder is selected.
                    UiTextBox1.Text = iniFile.ReadString("Imgconfig", "SavePath", String.Empty)
            End Select

            ' Integer.Parse and Decimal.Parse throw on non-numeric text, and NumericUpDown.Value
            ' throws outside its Minimum and Maximum. Either case stops the rest of the restore
            ' and the command-line handling below.
            ComboBox4.SelectedIndex = Integer.Parse(iniFile.ReadString("Imgconfig", "DateFormat", "0"))

            ComboBox3.SelectedItem = iniFile.ReadString("Imgconfig", "Font", String.Empty)
            ' FontColor holds a packed ARGB integer; the default "0" gives fully transparent
            ' black.
            Label33.BackColor = Color.FromArgb(Integer.Parse(iniFile.ReadString("Imgconfig", "FontColor", "0")))
            ComboBox1.SelectedItem = iniFile.ReadString("Imgconfig", "Position", String.Empty)
            NumericUpDown4.Value = Decimal.Parse(iniFile.ReadString("Imgconfig", "Shadow", "0"))
            NumericUpDown3.Value = Decimal.Parse(iniFile.ReadString("Imgconfig", "Proportion", "0"))
            NumericUpDown1.Value = Decimal.Parse(iniFile.ReadString("Imgconfig", "Xpos", "0"))
            NumericUpDown2.Value = Decimal.Parse(iniFile.ReadString("Imgconfig", "Ypos", "0"))
            CheckBox1.Checked = iniFile.ReadString("Imgconfig", "Exif", "0") = "1"
            CheckBox2.Checked = iniFile.ReadString("Imgconfig", "DPIvalue", "0") = "1"
            TextBox5.Text = iniFile.ReadString("Imgconfig", "DPI", String.Empty)

            Dim outFormatValue As String = iniFile.ReadString("Imgconfig", "OutFormat", "0")
            ' 根据读取到的值设置格式RadioButton的选中状态
            Select Case outFormatValue
                Case "0"
                    RadioButton3.Checked = True
                Case "1"
                    RadioButton4.Checked = True
                Case "2"
                    RadioButton5.Checked = True
            End Select


            Dim fileNameValue As String = iniFile.ReadString("Imgconfig", "FileName", "0")
            ' 根据读取到的值设置格式CheckBox的选中状态
            CheckBox8.Checked = fileNameValue = "0"
            ' FileName "0" checks CheckBox8 and "1" checks CheckBox9. Each assignment also
            ' unchecks the other box for the other value, and any other value clears both.
            CheckBox9.Checked = fileNameValue = "1"

            Dim tabValue As Integer = Integer.Parse(iniFile.ReadString("Imgconfig", "TabPage", "0"))
            ' The bounds check keeps a stale or edited index from throwing when fewer tabs exist.
            If tabValue >= 0 And tabValue < TabControl1.TabCount Then
                ' 仅在值合适时设置所选标签页
                TabControl1.SelectedIndex = tabValue
            End If
        End If
        Dim args As String() = Environment.GetCommandLineArgs()
        ' args(0) is the executable path, so args(1) is the first real argument; AndAlso avoids
        ' indexing when none was given.
        If args.Length > 1 AndAlso args(1) = "ImagesConvert" Then
            ' 如果有收到该参数，弹出对应的窗口或执行相应的操作
            RoundedButton3.PerformClick()

            ' 查找 "ImagesConvert" 窗体
            Dim imageConverter As ImagesConvert = Nothing
            ' After the button click, the open forms are searched for the first ImagesConvert
            ' instance. If one is found, it is raised and focused and the main window is
            ' minimised; otherwise nothing further happens.
            For Each form As Form In Application.OpenForms
                If TypeOf form Is ImagesConvert Then
                    imageConverter = DirectCast(form, ImagesConvert)
                    Exit For
                End If
            Next

            ' 如果找到 "ImagesConvert" 窗体，将其置于最前面
            If imageConverter IsNot Nothing Then
                imageConverter.BringToFront()
                imageConverter.Activate()
                imageConverter.Focus()
                Me.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub
    Private Async Sub GetURL()
        Dim urlString As String = "http://updates.example/ad/imagesurl.ini"
        ' 使用 await 关键字来等待异步方法的执行完成
        Dim iniContent As String = Await GetIniContentAsync(urlString)
        ' Both values come from the ImageTools section of the downloaded text. OpenUrl is stored
        ' even when empty, while the banner is only loaded for a non-empty imagesurl.
        Dim imagesurl As String = GetIniValue(iniContent, "ImageTools", "imagesurl")
        OpenUrl = GetIniValue(iniContent, "ImageTools", "url")
        If Not String.IsNullOrEmpty(imagesurl) Then
            ' Any load failure is swallowed and the banner stays empty. GetURL runs on a pool
            ' thread, so the picture box is set on the UI thread.
            Try
                Invoke(Sub()
                           PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                           ' PictureBox.Load downloads synchronously, so the UI thread is busy
                           ' here until the image arrives or fails.
                           PictureBox1.Load(imagesurl)
                       End Sub)
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
