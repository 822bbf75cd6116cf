' Confirms and handles closing of the main form and keeps the remaining UI controls consistent. On
' close, the user is asked to confirm if processing is still running or another form is visible,
' and answering No cancels the close. Otherwise the settings are written to the Imgconfig section
' of config.ini. The other handlers toggle label visibility, show hints, open links and dialogs,
' and keep two save-mode checkboxes mutually exclusive so that exactly one stays checked.
Imports Sunny.UI
Imports System.Drawing
Imports ImageMagick
Imports System.Drawing.Imaging
Imports System.Runtime
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Button2 shows its idle caption only when no processing is running, so any other caption
        ' means a batch is in progress.
        If Button2.Text <> "一键处理" Then
            Dim result As DialogResult = MessageBox.Show("正在处理中，退出即中断，是否退出？", "退出确认", MessageBoxButtons.YesNo)
            If result = DialogResult.No Then
                e.Cancel = True
                Return
            End If
        Else
            ' 检查是否有非当前窗体（如设置窗体）处于可见状态
            Dim hasVisibleForms As Boolean = Application.OpenForms.Cast(Of Form).Any(
            Function(f) f IsNot Me AndAlso f.Visible)

            If hasVisibleForms Then
                Dim result As DialogResult = MessageBox.Show(
                    "当前已打开其它窗口，退出后会中断任务并关闭所有窗口，是否退出？",
                    "确认退出",
                    MessageBoxButtons.YesNo
                )

                If result = DialogResult.No Then
                    e.Cancel = True ' 阻止退出
                    Return
                End If
            End If
        End If
        ' The Saveini flag is written on every close that is not cancelled, but the remaining keys
        ' are written only while UiCheckBox1 is checked.
        Dim MyIniFile As New IniFile("config.ini")
        MyIniFile.WriteString("Imgconfig", "Saveini", If(UiCheckBox1.Checked, "1", "0"))
        If UiCheckBox1.Checked Then
            ' The checks run in order, so the first checked box wins. If both CheckBox4 and
            ' CheckBox5 are checked, "0" is stored, and if none are checked, an empty string is
            ' stored.
            Dim value = If(CheckBox4.Checked, "0", If(CheckBox5.Checked, "1", If(CheckBox11.Checked, "2", "")))
            MyIniFile.WriteString("Imgconfig", "Mode", value)
            MyIniFile.WriteString("Imgconfig", "DateFormat", ComboBox4.SelectedIndex.ToString)
            MyIniFile.WriteString("Imgconfig", "Font", ComboBox3.SelectedItem.ToString)
            Dim colorValue As Color = Label33.BackColor
            ' The colour is stored as a signed ARGB integer, so opaque white becomes -1.
            Dim colorString As String = colorValue.ToArgb.ToString()
            MyIniFile.WriteString("Imgconfig", "FontColor", colorString)
            MyIniFile.WriteString("Imgconfig", "Position", ComboBox1.SelectedItem.ToString)
            MyIniFile.WriteString("Imgconfig", "Shadow", NumericUpDown4.Value.ToString)
            MyIniFile.WriteString("Imgconfig", "Proportion", NumericUpDown3.Value.ToString)
            MyIniFile.WriteString("Imgconfig", "Xpos", NumericUpDown1.Value.ToString)
            MyIniFile.WriteString("Imgconfig", "Ypos", NumericUpDown2.Value.ToString)
            MyIniFile.WriteString("Imgconfig", "Exif", If(CheckBox1.Checked, "1", "0"))
            MyIniFile.WriteString("Imgconfig", "DPIvalue", If(CheckBox2.Checked, "1", "0"))
            ' This value is inverted: a checked UiCheckBox2 is stored as "0".
            MyIniFile.WriteString("Imgconfig", "SaveMode", If(UiCheckBox2.Checked, "0", "1"))
            MyIniFile.WriteString("Imgconfig", "SavePath", UiTextBox1.Text)
            MyIniFile.WriteString("Imgconfig", "DPI", TextBox5.Text)
            ' If no output radio button is checked, "0" is stored, the same value as RadioButton3.
            Dim OutValue = If(RadioButton3.Checked, "0", If(RadioButton4.Checked, "1", If(RadioButton5.Checked, "2", "0")))
            MyIniFile.WriteString("Imgconfig", "OutFormat", OutValue)
            Dim NameValue = If(CheckBox8.Checked, "0", "1")
            MyIniFile.WriteString("Imgconfig", "FileName", NameValue)
            Dim tabIndex = TabControl1.SelectedIndex
            MyIniFile.WriteString("Imgconfig", "TabPage", tabIndex.ToString)
        End If
    End Sub
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            Label45.Visible = True
            Label46.Visible = True
            Label47.Visible = True
        Else
            Label45.Visible = False
            Label46.Visible = False
            Label47.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Click fires after the checked state has changed. Answering No to the uncheck prompt restores
    ''' the check, so the settings are still saved at close.
    ''' </summary>
    Private Sub UiCheckBox1_Click(sender As Object, e As EventArgs) Handles UiCheckBox1.Click
        If UiCheckBox1.Checked Then
            MessageBox.Show("需要恢复默认时请去除勾选，下次打开即可恢复默认配置", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim result = MessageBox.Show("下次将恢复默认配置，是否去除选定？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = DialogResult.No Then
                UiCheckBox1.Checked = True
            End If
        End If
    End Sub
    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.Click
        ShareForm.Show()
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If Not String.IsNullOrEmpty(OpenUrl) Then
            Process.Start(OpenUrl)
        Else
            ' If OpenUrl is empty, a fixed home page address is opened instead.
            Process.Start("http://homepage.example")
        End If
    End Sub
    Private Sub UiCheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox2.CheckedChanged
        If UiCheckBox2.Checked Then
            UiCheckBox3.Checked = False
        Else
            ' Unchecking the only checked box re-checks it, so one of the two always stays
            ' checked. Checking UiCheckBox2 clears UiCheckBox3, and UiCheckBox3's handler then
            ' sees UiCheckBox2 checked and does nothing more.
            If Not UiCheckBox3.Checked Then
                UiCheckBox2.Checked = True
            End If
        End If
    End Sub
    Private Sub UiCheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox3.CheckedChanged
        If UiCheckBox3.Checked Then
            UiCheckBox2.Checked = False
        Else
            If Not UiCheckBox2.Checked Then
                UiCheckBox3.Checked = True
            End If
        End If
    End Sub
    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        ' If the dialog is cancelled, the existing path is left unchanged.
        Using folderDialog As New FolderBrowserDialog()
            If folderDialog.ShowDialog() = DialogResult.OK Then
                UiTextBox1.Text = folderDialog.SelectedPath
            End If
        End Using
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
