''' <summary>
''' Holds one shared Boolean flag, reachable without an instance, that starts as False.
''' </summary>
Public Class AppSettings
    Public Shared DoNotShowError As Boolean = False
End Class
