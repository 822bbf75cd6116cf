''' <summary>
''' The program's progress bar: Value runs from 0 to Maximum (100 unless a caller sets it).
''' </summary>
Public Class CustomProgressBar
    Inherits ProgressBar
End Class
