' Stands in for the Windows Script Host shell object (COM ProgId "WScript.Shell", interop class
' IWshRuntimeLibrary.WshShell), which Linux does not have. Only what MoveFiles calls:
' SpecialFolders(name) and CreateShortcut(path); CreateObject("WScript.Shell") finds this class by
' its ProgId. A shortcut's Save writes a freedesktop.org desktop entry at the shortcut's path.
' The all-users folders lie in the system-wide data folder (the first entry of $XDG_DATA_DIRS,
' else /usr/share): AllUsersStartMenu is its applications folder, AllUsersDesktop its desktop
' folder (Linux has no desktop shared by all users); like the Windows ones, they exist once asked
' for. Other names give "".
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.IWshRuntimeLibrary

    <ProgId("WScript.Shell")>
    Public Class WshShell

        Public ReadOnly Property SpecialFolders(ByVal name As Object) As Object
            Get
                Dim dirs As String = Environment.GetEnvironmentVariable("XDG_DATA_DIRS")
                Dim data As String = If(String.IsNullOrEmpty(dirs), "/usr/share", dirs.Split(":"c)(0).TrimEnd("/"c))
                Dim folder As String = ""
                Select Case CStr(name)
                    Case "AllUsersStartMenu" : folder = data & "/applications"
                    Case "AllUsersDesktop" : folder = data & "/desktop"
                End Select
                If folder <> "" Then Directory.CreateDirectory(folder)
                Return folder
            End Get
        End Property

        Public Function CreateShortcut(ByVal path As String) As Object
            Return New WshShortcut With {.FullName = path}
        End Function
    End Class

    Public Class WshShortcut
        Public Property FullName As String
        Public Property Description As String
        Public Property TargetPath As String
        Public Property WindowStyle As Integer
        Public Property WorkingDirectory As String
        Public Property Arguments As String
        Public Property IconLocation As String

        Public Sub Save()
            File.WriteAllText(FullName, String.Join(vbLf, {"[Desktop Entry]", "Type=Application",
                "Name=" & Path.GetFileNameWithoutExtension(FullName), "Comment=" & Description,
                ("Exec=""" & TargetPath & """ " & Arguments).TrimEnd(), "Path=" & WorkingDirectory,
                "Icon=" & IconLocation}) & vbLf)
        End Sub
    End Class

End Namespace
