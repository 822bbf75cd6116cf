Imports System.IO
Imports System.Runtime.InteropServices
''' <summary>
''' Mono opens native libraries with RTLD_GLOBAL, so the glib, cairo and fontconfig that libgdiplus
''' brought in take the place of the copies inside the Magick native library, and loading it aborts
''' the program. Opened first with RTLD_LAZY Or RTLD_DEEPBIND (1 Or 8), the library keeps to its own
''' copies, and Mono's later load finds it already open by its soname. The file is that of the
''' process's architecture (x64 or arm64).
''' </summary>
Friend Module MagickNative
    <DllImport("libdl.so.2")>
    Private Function dlopen(file As String, flags As Integer) As IntPtr
    End Function

    Sub Open()
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Dim arch = If(RuntimeInformation.ProcessArchitecture = Architecture.Arm64, "arm64", "x64")
            dlopen(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, $"libMagick.Native-Q8-{arch}.dll.so"), 1 Or 8)
        End If
    End Sub
End Module
