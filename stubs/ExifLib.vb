' Stand-in for ExifLib, which no registry serves here. It reads the tags through MetadataExtractor.
Imports MetadataExtractor
Imports MetadataExtractor.Formats.Exif

Namespace ExifLib

    Public Enum ExifTags
        DateTimeOriginal = ExifDirectoryBase.TagDateTimeOriginal
    End Enum

    Public Class ExifReader
        Implements IDisposable

        Private ReadOnly directories As IReadOnlyList(Of Directory)

        Public Sub New(fileName As String)
            directories = ImageMetadataReader.ReadMetadata(fileName)
        End Sub

        ' The only tag the program asks for is a date, so the value is read as one.
        Public Function GetTagValue(Of T)(tag As ExifTags, ByRef result As T) As Boolean
            For Each exifDirectory In directories.OfType(Of ExifDirectoryBase)()
                Dim value As DateTime
                If exifDirectory.TryGetDateTime(tag, value) Then
                    result = CType(CObj(value), T)
                    Return True
                End If
            Next
            Return False
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
