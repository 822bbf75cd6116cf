' Reads and writes key=value settings in text files split into bracketed sections, and reports the
' system memory load through a Windows API call. IniFile keeps only the file path. Every
' ReadString rereads the whole file, and every WriteString rebuilds and rewrites the whole file,
' so the next read always sees the last write. Section and key names are matched without regard to
' case, after trimming. MemoryManager fills a native status structure and returns its load
' percentage.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Sunny.UI

Public Class IniFile
    Private ReadOnly filePath As String
    Public Sub New(path As String)
        filePath = path
    End Sub

    ''' <summary>
    ''' Scans from top to bottom and returns the first matching key. Lines before any header are
    ''' ignored. A repeated section header turns matching back on, so a key in a later duplicate
    ''' section is still found. Returns defaultValue when the file, section or key is missing.
    ''' </summary>
    Public Function ReadString(section As String, key As String, defaultValue As String) As String
        Dim sb As New System.Text.StringBuilder()
        If Not File.Exists(filePath) Then Return defaultValue

        Dim lines = File.ReadAllLines(filePath)
        Dim inSection = False

        For Each line In lines
            line = line.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = line.Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase)
            ElseIf inSection Then
                ' Only the first "=" splits, so "k=a=b" gives "a=b".
                Dim parts = line.Split(New Char() {"="c}, 2)
                ' Lines with no "=", such as blank lines or stray text, split into one part and
                ' are skipped.
                If parts.Length = 2 AndAlso parts(0).Trim().Equals(key, StringComparison.OrdinalIgnoreCase) Then
                    Return parts(1).Trim()
                End If
            End If
        Next
        Return defaultValue
    End Function

    ''' <summary>
    ''' Copies the file line by line into a list, trimming each line, so any indentation is lost on
    ''' rewrite. A missing key is added at the end of its section. For example, writing section a,
    ''' key y, value 2 into "[a]","x=1","[b]" gives "[a]","x=1","y=2","[b]".
    ''' </summary>
    Public Sub WriteString(section As String, key As String, value As String)
        Dim lines As New List(Of String)
        Dim inTargetSection = False
        Dim replaced = False

        ' 如果文件不存在则新建
        If Not File.Exists(filePath) Then
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        Else
            Dim existingLines = File.ReadAllLines(filePath)
            For Each line In existingLines
                Dim currentLine = line.Trim()
                If currentLine.StartsWith("[") AndAlso currentLine.EndsWith("]") Then
                    If inTargetSection Then
                        ' 离开目标section时若未替换则追加
                        If Not replaced Then
                            lines.Add(key & "=" & value)
                            ' Setting replaced here stops a later duplicate header of the same
                            ' section from appending the key again. Matching lines inside that
                            ' duplicate section are still rewritten.
                            replaced = True
                        End If
                        lines.Add(currentLine)
                        inTargetSection = False
                    Else
                        If currentLine.Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase) Then
                            inTargetSection = True
                            lines.Add(currentLine)
                        Else
                            lines.Add(currentLine)
                        End If
                    End If
                ElseIf inTargetSection Then
                    Dim parts = currentLine.Split(New Char() {"="c}, 2)
                    ' Uses the same first-"=" rule as ReadString. Every matching line in the section
                    ' is rewritten, not just the first.
                    If parts.Length = 2 AndAlso parts(0).Trim().Equals(key, StringComparison.OrdinalIgnoreCase) Then
                        ' The key is written with the caller's spelling, so an existing "Key=1"
                        ' becomes "key=..." when written with key "key".
                        lines.Add(key & "=" & value)
                        replaced = True
                    Else
                        lines.Add(currentLine)
                    End If
                Else
                    lines.Add(currentLine)
                End If
            Next

            ' 文件末尾仍然在目标section但未找到key
            If inTargetSection AndAlso Not replaced Then
                lines.Add(key & "=" & value)
            ElseIf Not replaced Then
                ' 文件中没有目标section时追加
                lines.Add("[" & section & "]")
                lines.Add(key & "=" & value)
            End If
        End If

        ' Overwrites the file with the rebuilt list only after the whole input has been scanned.
        File.WriteAllLines(filePath, lines)
    End Sub

End Class

''' <summary>
''' 内存管理类，提供系统内存相关的统计与查询功能。
''' </summary>
Public Class MemoryManager
    ''' <summary>
    ''' 包含有关系统内存状态的信息的结构。
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure MEMORYSTATUSEX
        ''' <summary>
        ''' 该结构体的长度，必须设置为结构体大小。
        ''' </summary>
        Public dwLength As UInteger

        ''' <summary>
        ''' 系统内存使用率（百分比），值越高表示内存使用越多。
        ''' </summary>
        Public dwMemoryLoad As UInteger

        ''' <summary>
        ''' 物理内存总量，单位为字节。
        ''' </summary>
        Public ullTotalPhys As ULong

        ''' <summary>
        ''' 可用物理内存量，单位为字节。
        ''' </summary>
        Public ullAvailPhys As ULong

        ''' <summary>
        ''' 页面文件总量，单位为字节。
        ''' </summary>
        Public ullTotalPageFile As ULong

        ''' <summary>
        ''' 可用页面文件量，单位为字节。
        ''' </summary>
        Public ullAvailPageFile As ULong

        ''' <summary>
        ''' 可用虚拟地址总量，单位为字节。
        ''' </summary>
        Public ullTotalVirtual As ULong

        ''' <summary>
        ''' 当前进程可用虚拟地址量，单位为字节。
        ''' </summary>
        Public ullAvailVirtual As ULong

        ''' <summary>
        ''' 扩展虚拟地址空间可用量（通常未使用，保留字段）。
        ''' </summary>
        Public ullAvailExtendedVirtual As ULong
    End Structure

    ''' <summary>
    ''' 获取当前系统内存使用率（百分比）。
    ''' </summary>
    ''' <returns>返回系统内存使用比例，数值为 0~100。</returns>
    Public Function GetSystemMemoryUsage() As Integer
        ' 创建 MEMORYSTATUSEX 结构体实例
        Dim memStatus As New MEMORYSTATUSEX()
        ' GlobalMemoryStatusEx needs dwLength to equal the structure's size before the call.
        ' Sequential layout keeps the fields in native order so that size and the field offsets
        ' line up.
        memStatus.dwLength = CUInt(Marshal.SizeOf(memStatus)) ' 设置结构体大小

        ' 调用 Windows API 获取内存信息
        GlobalMemoryStatusEx(memStatus)

        ' 返回内存使用百分比
        Return CInt(memStatus.dwMemoryLoad)
    End Function

    ' 引入 Windows API 函数 GlobalMemoryStatusEx
    <DllImport("kernel32.dll", EntryPoint:="GlobalMemoryStatusEx", CharSet:=CharSet.Auto)>
    Private Shared Function GlobalMemoryStatusEx(ByRef lpBuffer As MEMORYSTATUSEX) As Boolean
    End Function
End Class
