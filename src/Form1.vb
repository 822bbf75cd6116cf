' Holds the form's designer-generated state: fields for a width and height, a Form2 reference, an
' image count and a URL string, plus two user32 window functions and the Sunny.UI and custom
' controls placed on the form.
Imports System.Threading
Imports Sunny.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private OriginalWidth As Integer
    Private OriginalHeight As Integer
    ''' <summary>
    ''' Stays Nothing until other code assigns a Form2, so any use needs a null check first.
    ''' </summary>
    Dim form2Instance As Form2
    Dim imageFileCount As Integer
    Dim OpenUrl As String
    ''' <summary>
    ''' The Win32 call asks Windows to bring the window with this handle to the foreground,
    ''' returning False if it refuses.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean

    ''' <summary>
    ''' In the Win32 API, 9 tells ShowWindow to restore a minimized or maximized window to its
    ''' normal size and position.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events.
    ''' </summary>
    Friend WithEvents CheckBox6 As UICheckBox
    Friend WithEvents TextBox1 As UITextBox
    Friend WithEvents TextBox6 As UITextBox
    Friend WithEvents TextBox7 As UITextBox
    Friend WithEvents Button2 As CustomUIButton
    Friend WithEvents RoundedButton1 As CustomUIButton
    Friend WithEvents RoundedButton2 As CustomUIButton
    Friend WithEvents RoundedButton3 As CustomUIButton
    Friend WithEvents Button1 As CustomUIButton
    Friend WithEvents Button4 As CustomUIButton
    Friend WithEvents Button3 As CustomUIButton
    Friend WithEvents Button5 As CustomUIButton
    Friend WithEvents CheckBox10 As UICheckBox
    Friend WithEvents UiCheckBox1 As UICheckBox
    Friend WithEvents ProgressBar1 As CustomProgressBar
    Friend WithEvents ProcessBar2 As CustomProgressBar
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents UiCheckBox2 As UICheckBox
    Friend WithEvents UiCheckBox3 As UICheckBox
    Friend WithEvents UiTextBox1 As UITextBox
    Friend WithEvents SelectButton As CustomUIButton
    Friend WithEvents Label44 As Label
    Friend WithEvents CustomUIButton1 As CustomUIButton

End Class
