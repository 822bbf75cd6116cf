' Builds new file names from a rule template and writes one into every Sunny UI text box found on
' the parent rename form. The check boxes add or remove {Num}, {Lword}, {Rword}, {Time} and {link}
' tokens in the template in UiTextBox3. The generate button cleans the inputs of characters not
' allowed in file names, then fills each found box with the expanded template, counting {Num}
' upward. Initialize must hand over the parent form before generating.
Imports System.Text

Public Class AutoFileName
    Private Num As String
    Private Lword As String
    Private Rword As String
    Private Time As String
    Private link As String

    Private ParentForm As RenameForm

    Public Sub New()
        InitializeComponent()
        Num = UiTextBox1.Text
        Lword = UiTextBox2.Text
        Rword = UiTextBox4.Text
        Time = UiTextBox5.Text
        link = UiTextBox6.Text
    End Sub

    ''' <summary>
    ''' Without this call ParentForm stays Nothing, and the generate handler's search fails on its
    ''' Controls.
    ''' </summary>
    Public Sub Initialize(parent As RenameForm)
        ParentForm = parent
    End Sub

    Private Sub CustomUIButton1_Click(sender As Object, e As EventArgs) Handles CustomUIButton1.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Checking puts {Num} at the front of the template, and unchecking removes every {Num},
    ''' including ones typed by hand. Box 2 does the same with {Lword}, while boxes 3 and 4 append
    ''' {Rword} and {Time} at the end.
    ''' </summary>
    Private Sub UiCheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox1.CheckedChanged
        If UiCheckBox1.Checked = True Then
            UiTextBox3.Text = "{Num}" & UiTextBox3.Text
        Else
            UiTextBox3.Text = UiTextBox3.Text.Replace("{Num}", "")
        End If
    End Sub

    Private Sub UiCheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox2.CheckedChanged
        If UiCheckBox2.Checked = True Then
            UiTextBox3.Text = "{Lword}" & UiTextBox3.Text
        Else
            UiTextBox3.Text = UiTextBox3.Text.Replace("{Lword}", "")
        End If
    End Sub

    Private Sub UiCheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox3.CheckedChanged
        If UiCheckBox3.Checked = True Then
            UiTextBox3.Text = UiTextBox3.Text & "{Rword}"
        Else
            UiTextBox3.Text = UiTextBox3.Text.Replace("{Rword}", "")
        End If
    End Sub

    Private Sub UiCheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox4.CheckedChanged
        If UiCheckBox4.Checked = True Then
            UiTextBox3.Text = UiTextBox3.Text & "{Time}"
        Else
            UiTextBox3.Text = UiTextBox3.Text.Replace("{Time}", "")
        End If
    End Sub

    Private Sub CustomUIButton2_Click(sender As Object, e As EventArgs) Handles CustomUIButton2.Click
        Label3.Visible = False

        Dim FileNameRuleContent As String = UiTextBox3.Text.Trim()
        Dim Connector As String = If(UiCheckBox5.Checked, UiTextBox6.Text, String.Empty)
        Dim currentNumber As Integer
        ' A start number that is not an integer stops the run before any target box is changed.
        If Not Integer.TryParse(UiTextBox1.Text, currentNumber) Then
            MessageBox.Show("起始数字必须是整数", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim timeFormat As String = UiTextBox5.Text

        Dim textBoxesList As List(Of Sunny.UI.UITextBox) = New List(Of Sunny.UI.UITextBox)()
        ' The number each box receives depends on the order in which FindTextBoxes finds it.
        FindTextBoxes(ParentForm, textBoxesList)
        If textBoxesList.Count = 0 Then
            MessageBox.Show("没有文件", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        FileNameRuleContent = ReplaceInvalidChars(FileNameRuleContent)
        Connector = ReplaceInvalidChars(Connector)
        ' The time format is cleaned before use, so a ":" or "/" in it becomes a literal "_"
        ' instead of a time or date separator; the formatted stamp is cleaned as well, since an
        ' empty or one-letter standard format brings its own separators.
        timeFormat = ReplaceInvalidChars(timeFormat)
        ' Cleaned values are written back to their boxes, so the user sees the underscores that go
        ' into the names.
        UiTextBox2.Text = ReplaceInvalidChars(UiTextBox2.Text)
        UiTextBox4.Text = ReplaceInvalidChars(UiTextBox4.Text)
        UiTextBox6.Text = ReplaceInvalidChars(UiTextBox6.Text)

        ' Example: with template {Num}{link}{Lword}, start 5, link "-" and left word "a", the
        ' boxes get "5-a", then "6-a". The clock is read again for each box.
        For Each textBox In textBoxesList
            ' 拼接
            Dim fileName As String = FileNameRuleContent.
                Replace("{link}", UiTextBox6.Text).
                Replace("{Num}", currentNumber.ToString()).
                Replace("{Lword}", UiTextBox2.Text).
                Replace("{Rword}", UiTextBox4.Text).
                Replace("{Time}", ReplaceInvalidChars(Date.Now.ToString(timeFormat)))

            ' 将拼接后的字符串赋值给 TextBox 的 Text 属性
            textBox.Text = fileName

            ' 计数器加一
            currentNumber += 1
        Next

        ' Label3 is shown only after the loop, so it stays hidden after either early return.
        Label3.Visible = True
    End Sub

    ''' <summary>
    ''' Each of the nine listed characters becomes an underscore, so "a:b/c?" turns into "a_b_c_".
    ''' Braces are not in the list, so template tokens survive cleaning.
    ''' </summary>
    Private Function ReplaceInvalidChars(input As String) As String
        ' 定义不能作为文件名的字符
        Dim invalidChars As Char() = {":", "\", "/", "*", "?", """", "<", ">", "|"}

        ' 将不符合文件名要求的字符替换为下划线
        For Each invalidChar As Char In invalidChars
            input = input.Replace(invalidChar, "_")
        Next

        Return input
    End Function

    ''' <summary>
    ''' The search is depth-first and adds a control before its children, so the order follows each
    ''' Controls collection.
    ''' </summary>
    Private Sub FindTextBoxes(ctrl As Control, textBoxes As List(Of Sunny.UI.UITextBox))
        If TypeOf ctrl Is Sunny.UI.UITextBox Then
            textBoxes.Add(DirectCast(ctrl, Sunny.UI.UITextBox))
        End If

        For Each subCtrl As Control In ctrl.Controls
            FindTextBoxes(subCtrl, textBoxes)
        Next
    End Sub

    ''' <summary>
    ''' Checking inserts {link} before every "{" that comes after a "}", even with plain text
    ''' between them, so "{Num}{Lword}x{Time}" becomes "{Num}{link}{Lword}x{link}{Time}". Unchecking
    ''' removes all {link} tokens. Both paths trim the template.
    ''' </summary>
    Private Sub UiCheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBox5.CheckedChanged
        Dim connectorName As String = "link"
        Dim input As String = UiTextBox3.Text.Trim()
        If UiCheckBox5.Checked = True Then
            Dim result As New StringBuilder()
            Dim insideBraces As Boolean = False
            Dim leftBraceFlag As Boolean = False

            For i As Integer = 0 To input.Length - 1
                If input(i) = "{"c Then
                    ' Plain text does not clear this flag; only the next "{" does.
                    If leftBraceFlag Then
                        result.Append("{" & connectorName & "}")
                    End If

                    result.Append("{")
                    insideBraces = True
                    leftBraceFlag = False
                ElseIf input(i) = "}"c Then
                    result.Append("}")
                    insideBraces = False
                    leftBraceFlag = True
                Else
                    result.Append(input(i))
                End If
            Next

            UiTextBox3.Text = result.ToString()
        Else
            UiTextBox3.Text = input.Replace("{link}", "")
        End If
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        RenameDia.Show()
    End Sub

    ''' <summary>
    ''' The three UiLabel1 mouse handlers share this state. MouseDown stores the press offset inside
    ''' the label, MouseMove moves the form while the flag is set, and a left-button MouseUp ends
    ''' the drag.
    ''' </summary>
    Private isDragging As Boolean = False
    Private startPoint As Point
    Private Sub UiLabel1_MouseMove(sender As Object, e As MouseEventArgs) Handles UiLabel1.MouseMove
        If isDragging Then
            ' 获取控件在屏幕上的绝对位置
            Dim absoluteLocation As Point = Me.PointToScreen(New Point(e.X, e.Y))
            ' The form's new location is the cursor's screen point minus the stored offset.
            Me.Location = New Point(absoluteLocation.X - startPoint.X, absoluteLocation.Y - startPoint.Y)
        End If
    End Sub

    Private Sub UiLabel1_MouseUp(sender As Object, e As MouseEventArgs) Handles UiLabel1.MouseUp
        If e.Button = MouseButtons.Left Then
            isDragging = False
        End If
    End Sub

    Private Sub UiLabel1_MouseDown(sender As Object, e As MouseEventArgs) Handles UiLabel1.MouseDown
        If e.Button = MouseButtons.Left Then
            isDragging = True
            startPoint = New Point(e.X, e.Y) ' 存储鼠标在控件 UiLabel1 内的相对位置
        End If
    End Sub

    Private Sub UiLabel5_Click(sender As Object, e As EventArgs) Handles UiLabel5.Click
        Me.Close()
        Me.Dispose()
    End Sub

End Class
