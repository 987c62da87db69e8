' Runs as a hidden Windows Forms program whose Load handler does all the work and then disposes
' the form, driven by a mode letter in the first command-line argument. Mode "i" copies files from
' named subfolders of a source directory into matching folders under the common application data
' folder, then creates shortcuts in the Start Menu, on the desktop and in Quick Launch, either for
' all profiles or for one resolved user. Modes "u" and "r" both remove those shortcuts through
' DeleteShortcuts, which calls DeleteShortcut for each folder. The DestDir field is shared: it
' first holds the data root and later the install directory that CreateShortcut uses as the
' working directory.
Imports System
Imports System.IO
Imports System.IO.File
Public Class MoveFiles
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Icon file name, appended directly to the install directory to form the shortcut icon path.
    ''' </summary>
    Private iconname As String = "cmsnew.ico"
    Private SourceDir As String = ""
    ''' <summary>
    ''' Holds the data root during copying, then argList(4) during shortcut creation; CreateShortcut
    ''' reads it as the working directory, so it must be set before any shortcut is made.
    ''' </summary>
    Private DestDir As String = ""
    ''' <summary>
    ''' Single-threaded apartment is needed for Windows Forms and for the WSH COM objects used
    ''' below.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        ' Passes the VB default instance of the form; the message loop ends when the Load handler
        ' disposes it.
        Application.Run(MoveFiles)
    End Sub


    Private Sub MoveFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form only hosts the Load handler; hiding it keeps it off screen.
            Me.Hide()


            ' Element 0 is the executable path, so the mode letter is at index 1 and the remaining
            ' arguments follow.
            Dim argList As String() = System.Environment.GetCommandLineArgs()

            Dim DiscoveredArg As String = Nothing

            ' With no arguments the index throws, DiscoveredArg stays Nothing, no Case matches and
            ' the program simply exits.
            Try
                ' Lowercased so "I", "U" and "R" work like "i", "u" and "r".
                DiscoveredArg = argList(1).ToLower()
            Catch ex As Exception

            End Try

            DestDir = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
            Select Case DiscoveredArg

                Case "i"

                    ' A missing argList(3) throws here and skips all copying, but the separate Try
                    ' below still creates shortcuts.
                    Try
                        SourceDir = argList(3)
                        DestDir = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
                        If (SourceDir <> "") And (DestDir <> "") Then
                            If Directory.Exists(SourceDir) Then

                                Dim di As New DirectoryInfo(SourceDir)
                                ' Only the immediate children of SourceDir are examined; anything
                                ' whose name is not in the list below is ignored.
                                For Each fd As FileSystemInfo In di.GetFileSystemInfos()
                                  ' The per-entry Try lets one unreadable subfolder fail without
                                  ' stopping the rest of the loop.
                                  Try
                                    ' Names are matched case-insensitively, and each matched
                                    ' folder's direct contents go to a fixed subfolder of DestDir;
                                    ' nested folders are not descended into.
                                    If fd.Name.ToLower = "firmware" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            ' In VB a string compared with Nothing is compared
                                            ' with "", so entries without an extension are
                                            ' skipped; directories that slip through are rejected
                                            ' by the File.Exists check in Move_File_to_Dir.
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Firmware")
                                            End If
                                        Next

                                    ElseIf fd.Name.ToLower = "docs" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\docs")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "library" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Library")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "backup" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Backup")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "annual" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Annual")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "ote" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\OTE")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "ctt" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\CTT")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "groupnine" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\GroupNine")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "schedules" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Schedules")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "playlists" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\Playlists")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "sdtitles" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\SDTitles")
                                            End If
                                        Next
                                    ElseIf fd.Name.ToLower = "cmsfiles" Then
                                        Dim sdi As New DirectoryInfo(fd.FullName)
                                        For Each sfd As FileSystemInfo In sdi.GetFileSystemInfos()
                                            If sfd.Extension <> Nothing Then
                                                Move_File_to_Dir(sfd, DestDir + "\cmsfiles")
                                            End If
                                        Next
                                    End If
                                  Catch ex As Exception
                                  End Try

                                Next
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Kept separate from the copy step so shortcuts are still attempted when
                    ' copying failed.
                    Try

                        ' The executable and icon names are appended without a separator, so this
                        ' argument must end with a backslash, e.g. "C:\App\" gives "C:\App\" +
                        ' iconname.
                        DestDir = argList(4)

                        ' Flags arrive as "1" to enable; any other value, including "0", disables.
                        ' A missing index throws before any shortcut is made.
                        Dim allusers As String = argList(5)
                        Dim allusersdesktop As String = argList(6)
                        Dim allusersquicklaunch As String = argList(7)

                        ' The current process account's Start Menu Programs folder, used only in
                        ' the per-user branch below.
                        Dim NewPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Programs)

                        If allusers = "1" Then
                            Dim wsh As New IWshRuntimeLibrary.WshShell
                            ' WSH special folder for the shared Start Menu; "\Programs" is
                            ' appended to reach the program group folder.
                            Dim AllUsersPath As String = wsh.SpecialFolders("AllUsersStartMenu").ToString() + "\Programs"
                            If Not Directory.Exists(AllUsersPath) Then
                                Directory.CreateDirectory(AllUsersPath)
                            End If

                            CreateShortcut(AllUsersPath, "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)

                            If allusersdesktop = "1" Then
                                Dim shortcutpath As String = wsh.SpecialFolders("AllUsersDesktop").ToString()
                                CreateShortcut(shortcutpath, "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)
                            End If

                            If allusersquicklaunch = "1" Then
                                ' Built from the running account's roaming AppData; it is
                                ' rewritten per profile in the loop below.
                                Dim quicklaunchpath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\Microsoft\Internet Explorer\Quick Launch"

                                Dim TempDesktopFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
                                Dim desktopdiscovery As String = TempDesktopFolder

                                ' Walks up two levels from the desktop folder to the profile root,
                                ' e.g. "C:\Users\x\Desktop" loses "\Desktop" to give "C:\Users\x",
                                ' then loses "x" to give "C:\Users\" with its trailing backslash.
                                Try
                                    Dim locbackslash As Integer
                                    locbackslash = desktopdiscovery.LastIndexOf("\") + 1
                                    desktopdiscovery = desktopdiscovery.Substring(0, locbackslash - 1)
                                    locbackslash = desktopdiscovery.LastIndexOf("\") + 1
                                    desktopdiscovery = desktopdiscovery.Substring(0, locbackslash)
                                Catch ex As Exception

                                End Try

                                If Directory.Exists(desktopdiscovery) Then
                                    Dim udi As New DirectoryInfo(desktopdiscovery)
                                    Dim UserName As String = System.Environment.UserName
                                    ' Every subfolder of the profile root is treated as a user
                                    ' profile; folders without a Quick Launch path fail inside
                                    ' CreateShortcut and are passed over.
                                    For Each fd As FileSystemInfo In udi.GetFileSystemInfos()
                                        If Directory.Exists(fd.FullName) Then
                                            ' String.Replace swaps every occurrence of the running
                                            ' user's name, so "C:\Users\x\...\Quick Launch"
                                            ' becomes "C:\Users\y\...\Quick Launch" for profile
                                            ' folder "y".
                                            CreateShortcut(quicklaunchpath.Replace(UserName, fd.Name), "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)
                                        End If
                                    Next
                                End If
                            End If


                        Else


                            ' Per-user install: the target user is the one WMI reports as logged
                            ' on at the console, which may differ from the account this process
                            ' runs as.
                            Dim scope As String = "."
                            ' "." addresses the local machine's WMI namespace through late-bound
                            ' COM.
                            Dim ObjWMIService As Object = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & scope & "\root\cimv2")
                            Dim collection As Object = ObjWMIService.ExecQuery("Select * from Win32_ComputerSystem")


                            Dim UserName As String = Nothing
                            For Each moitem As Object In collection
                                Try
                                    UserName = moitem.UserName.ToString()
                                    ' With no backslash, LastIndexOf returns -1, lscor becomes 0
                                    ' and the whole name is kept; with "PC\y" lscor is 3 and "y"
                                    ' remains.
                                    Dim lscor As Integer = UserName.LastIndexOf("\") + 1
                                    UserName = UserName.Substring(lscor, UserName.Length - lscor)
                                    Exit For
                                Catch ex As Exception

                                End Try
                            Next

                            Dim ConsoleUser As String = System.Environment.UserName
                            ' Falls back to the process account, which makes the Replace calls
                            ' below leave the paths unchanged.
                            If (UserName = Nothing) Or (UserName = "") Then UserName = ConsoleUser

                            ' Rewrites the process account's Programs path so it points into the
                            ' resolved user's profile.
                            NewPath = NewPath.Replace(ConsoleUser, UserName)

                            If Not Directory.Exists(NewPath) Then
                                Directory.CreateDirectory(NewPath)
                            End If

                            CreateShortcut(NewPath, "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)
                            If allusersdesktop = "1" Then

                                Dim ShortcutPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
                                ' Same name substitution as NewPath, applied to the desktop
                                ' folder.
                                ShortcutPath = ShortcutPath.Replace(ConsoleUser, UserName)
                                CreateShortcut(ShortcutPath, "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)

                            End If
                            If allusersquicklaunch = "1" Then
                                Dim QLPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\Microsoft\Internet Explorer\Quick Launch"
                                QLPath = QLPath.Replace(ConsoleUser, UserName)
                                CreateShortcut(QLPath, "Management Suite", DestDir + "MillenniumSuite.exe", Nothing, DestDir + iconname, Nothing)

                            End If

                        End If


                    Catch ex As Exception
                    End Try

                ' Modes "u" and "r" perform the same shortcut removal; neither touches the copied
                ' files.
                Case "u"

                    DeleteShortcuts()

                Case "r"


                    DeleteShortcuts()


            End Select


            ' Disposing the main form destroys its handle, which ends Application.Run and so the
            ' process.
            Me.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies one file into DestFolder under its own name, creating the folder if needed; the
    ''' source is left in place.
    ''' </summary>
    Private Sub Move_File_to_Dir(ByVal fInfo As FileSystemInfo, ByVal DestFolder As String)
        Try
            ' Directories and vanished entries fail this check and are skipped.
            If File.Exists(fInfo.FullName) Then
                If Not Directory.Exists(DestFolder) Then
                    Directory.CreateDirectory(DestFolder)
                End If
                ' The existing destination file is removed before the copy; File.Delete does
                ' nothing if no file is there.
                File.Delete(DestFolder + "\" + fInfo.Name)
                File.Copy(fInfo.FullName, DestFolder + "\" + fInfo.Name, True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes a .lnk file named name in folder through the late-bound WScript.Shell object; any
    ''' failure, such as a missing folder, is swallowed.
    ''' </summary>
    Private Sub CreateShortcut(ByVal folder As String, _
                               ByVal name As String, _
                               ByVal target As String, _
                               ByVal description As String, _
                               ByVal icon As String, ByVal arg As String)
        ' combine the arguments to get a shortcut file name
        Dim linkName As Object = System.IO.Path.Combine(folder, name + ".lnk")
        Try
            Dim shell As Object = CreateObject("WScript.Shell")
            Dim link As Object = shell.CreateShortcut(linkName)
            ' set the shortcut properties
            link.Description = description
            link.TargetPath = target
            ' WSH window style 1 opens the target in a normal window.
            link.WindowStyle = 1
            ' Uses the shared DestDir field rather than a parameter, so it reflects the install
            ' directory set from argList(4).
            link.WorkingDirectory = DestDir
            If Not arg Is Nothing Then
                link.Arguments = arg
            End If
            ' The icon is set only when the file exists, so the shortcut otherwise falls back to
            ' the target's own icon.
            If Not icon Is Nothing AndAlso IO.File.Exists(icon) Then
                link.IconLocation = icon
            End If
            ' Nothing is written to disk until Save; earlier property assignments only build the
            ' object.
            link.Save()

            shell = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ' Deletes a single shortcut file from the given folder.
    Private Sub DeleteShortcut(ByVal folder As String, ByVal name As String)
        Try
            ' Builds the same path CreateShortcut would produce for this folder and name, so
            ' removal matches creation.
            Dim linkName As Object = IO.Path.Combine(folder, name + ".lnk")
            Dim fiShortcut As FileInfo = New FileInfo(CType(linkName, String))

            If fiShortcut.Exists Then
                Try
                    fiShortcut.Delete()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Deletes existing shortcut files.
    Private Sub DeleteShortcuts()
        ' Removes the shortcut from the shared desktop and Start Menu, then from every profile
        ' found next to the current one, then from the current user's folders.
        Try
            Dim allusersdesktop As String
            Dim currentuserprograms As String
            Dim allstartmenu As String
            Dim currentuserdesktop As String
            Dim quicklaunch As String

            ' give the absolute shortcut path for these files
            Dim shell As New IWshRuntimeLibrary.WshShell
            ' Desktop and Quick Launch paths are computed for the running account and later
            ' rewritten per profile.
            allusersdesktop = shell.SpecialFolders("AllUsersDesktop").ToString()
            currentuserdesktop = Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
            quicklaunch = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\Microsoft\Internet Explorer\Quick Launch"
            DeleteShortcut(allusersdesktop, "Management Suite")

            currentuserprograms = Environment.GetFolderPath(System.Environment.SpecialFolder.Programs)
            allstartmenu = shell.SpecialFolders("AllUsersStartMenu").ToString() + "\Programs"

            DeleteShortcut(allstartmenu, "Management Suite")
            ' Same two-level walk as in the install path: "C:\Users\x\Desktop" gives "C:\Users\".
            Dim profilesroot As String = currentuserdesktop
            Try
                Dim locbackslash As Integer
                locbackslash = profilesroot.LastIndexOf("\") + 1
                profilesroot = profilesroot.Substring(0, locbackslash - 1)
                locbackslash = profilesroot.LastIndexOf("\") + 1
                profilesroot = profilesroot.Substring(0, locbackslash)
            Catch ex As Exception

            End Try

            If Directory.Exists(profilesroot) Then
                Dim udi As New DirectoryInfo(profilesroot)
                Dim UserName As String = System.Environment.UserName
                For Each fd As FileSystemInfo In udi.GetFileSystemInfos()

                    If Directory.Exists(fd.FullName) Then
                        ' Each path has the running user's name replaced by the profile folder
                        ' name before deletion.
                        DeleteShortcut(currentuserprograms.Replace(UserName, fd.Name), "Management Suite")
                        DeleteShortcut(currentuserdesktop.Replace(UserName, fd.Name), "Management Suite")
                        DeleteShortcut(quicklaunch.Replace(UserName, fd.Name), "Management Suite")
                        Try
                            ' Non-recursive Directory.Delete removes the Programs folder only if
                            ' it is empty; otherwise the exception is swallowed.
                            Directory.Delete(currentuserprograms.Replace(UserName, fd.Name))
                        Catch ex As Exception

                        End Try
                        Try
                            Dim ldel As String = currentuserprograms.Replace(UserName, fd.Name)
                            Dim loc As Integer

                            ' Cuts off the last path segment, e.g. "...\Start Menu\Programs"
                            ' becomes "...\Start Menu", which is likewise removed only when empty.
                            loc = ldel.LastIndexOf("\") + 1
                            ldel = ldel.Substring(0, loc - 1)

                            Directory.Delete(ldel)

                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If

            ' Run after the profile loop to cover the running account even when its profile root
            ' could not be enumerated.
            DeleteShortcut(currentuserprograms, "Management Suite")
            DeleteShortcut(currentuserdesktop, "Management Suite")
            DeleteShortcut(quicklaunch, "Management Suite")
        Catch ex As Exception

        End Try
    End Sub

End Class
