' STAND-IN for the Windows shell COM object "WScript.Shell" (Windows Script Host), which Linux
' lacks. Compiled into the installer: Mono's CreateObject finds a class of the program by its
' ProgId. Only the members the installer calls: SpecialFolders and CreateShortcut.
<ProgId("WScript.Shell")>
Public Class WshShell

    ' The folder that a name such as "Desktop" or "MyDocuments" means on this machine; "" if none.
    Public Function SpecialFolders(ByVal as_nombre As String) As String
        Dim le_carpeta As Environment.SpecialFolder
        If Not [Enum].TryParse(as_nombre, le_carpeta) Then Return ""
        Return Environment.GetFolderPath(le_carpeta)
    End Function

    Public Function CreateShortcut(ByVal as_ruta As String) As WshShortcut
        Return New WshShortcut(as_ruta)
    End Function

End Class

' A shortcut that Save() writes at its path, one name=value a line (not the Windows .lnk format).
Public Class WshShortcut

    Private ReadOnly ls_ruta As String
    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property WorkingDirectory As String = ""
    Public Property WindowStyle As Integer = 1
    Public Property IconLocation As String = ""

    Public Sub New(ByVal as_ruta As String)
        ls_ruta = as_ruta.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Sub

    Public Sub Save()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ls_ruta))
        IO.File.WriteAllLines(ls_ruta, {"TargetPath=" & TargetPath, "Arguments=" & Arguments, _
            "WorkingDirectory=" & WorkingDirectory, "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation})
    End Sub

End Class
