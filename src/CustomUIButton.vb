''' <summary>
''' The program's own button, a SunnyUI button; the designers set UIButton's members on it.
''' </summary>
Public Class CustomUIButton
    Inherits Sunny.UI.UIButton
End Class
