' Plain stand-in for the Windows Script Host's COM interop (IWshRuntimeLibrary), which cannot be had
' here. Save writes the shortcut file at its path as plain "name=value" lines.
Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(pathLink As String) As Object
            Return New WshShortcut(pathLink)
        End Function
    End Class

    Public Class WshShortcut
        Private ReadOnly fullName As String

        Public Property TargetPath As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String
        Public Property Description As String

        Friend Sub New(pathLink As String)
            fullName = pathLink
        End Sub

        Public Sub Save()
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(fullName))
            System.IO.File.WriteAllLines(fullName, {
                "TargetPath=" & TargetPath,
                "Arguments=" & Arguments,
                "WorkingDirectory=" & WorkingDirectory,
                "Description=" & Description})
        End Sub
    End Class

End Namespace
