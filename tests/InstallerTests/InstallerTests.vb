Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The installer's two helper programs, run as the installer runs them: their own exe under Mono
''' with command-line arguments (they read Environment.GetCommandLineArgs), on temporary folders.
''' </summary>
Public Class InstallerTests

    ''' <summary>Starts mono on a program of the test folder, with MONO_IOMAP=all and the given variables.</summary>
    Private Shared Function Start(ByVal exe As String, ByVal env As String(), ByVal ParamArray args() As String) As Process
        ' The exe path under the test folder comes first, then the arguments. Each is wrapped in
        ' double quotes, so a path with spaces stays one argument.
        Dim line As String = String.Join(" ", {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe)}.Concat(args).Select(Function(a) """" & a & """"))
        Dim psi As New ProcessStartInfo("mono", line) With {.UseShellExecute = False}
        ' MONO_IOMAP=all makes Mono accept backslashes and any letter case in paths the programs
        ' build.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' env holds names and values in pairs, so {"PROCESSOR_ARCHITECTURE", "AMD64"} sets one
        ' variable. An odd length would read past the end.
        For i As Integer = 0 To env.Length - 1 Step 2
            psi.EnvironmentVariables(env(i)) = env(i + 1)
        Next
        Return Process.Start(psi)
    End Function

    Private Shared Sub Finish(ByVal p As Process)
        ' The program gets 60 seconds to end and must exit with code 0.
        Assert.True(p.WaitForExit(60000), "the program did not end")
        Assert.Equal(0, p.ExitCode)
    End Sub

    ''' <summary>An install folder holding drivers\ftdibus.inf (if asked) and drivers\i386|amd64\difxapi.dll.</summary>
    Private Shared Function InstallFolder(ByVal withInf As Boolean) As String
        ' Each difxapi.dll holds its architecture name as text, so the copied file shows which one
        ' was taken.
        Dim dir As String = NewTempDir()
        For Each arch As String In {"i386", "amd64"}
            Directory.CreateDirectory(Path.Combine(dir, "drivers", arch))
            File.WriteAllText(Path.Combine(dir, "drivers", arch, "difxapi.dll"), arch)
        Next
        If withInf Then File.WriteAllText(Path.Combine(dir, "drivers", "ftdibus.inf"), "[Version]")
        Return dir
    End Function

    <Fact>
    Public Sub Driver_install_copies_difxapi_for_the_architecture_and_records_the_package()
        Dim dir As String = InstallFolder(True)
        Dim store As String = Path.Combine(NewTempDir(), "store")
        ' The folder is the fourth argument, and DIFX_STORE names the file where installed
        ' packages are recorded. AMD64 selects the amd64 copy.
        Finish(Start("MillDriverInstall.exe", {"PROCESSOR_ARCHITECTURE", "AMD64", "DIFX_STORE", store}, "a", "b", "src", dir))
        Assert.Equal("amd64", File.ReadAllText(Path.Combine(dir, "difxapi.dll")))
        ' One line is recorded: the full inf path, a tab, then 11.
        Assert.Equal({Path.Combine(dir, "drivers", "ftdibus.inf") & vbTab & "11"}, File.ReadAllLines(store))
    End Sub

    <Fact>
    Public Sub Driver_install_without_arguments_takes_the_folder_from_the_registry()
        Dim dir As String = InstallFolder(True)
        Dim store As String = Path.Combine(NewTempDir(), "store")
        ' With no arguments, the folder comes from the Directory value of this key. The key tree
        ' is deleted in Finally, so the value never outlives the test.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\GarviVio\Install")
            key.SetValue("Directory", dir)
        End Using
        Try
            ' x86 selects the i386 copy of difxapi.dll.
            Finish(Start("MillDriverInstall.exe", {"PROCESSOR_ARCHITECTURE", "x86", "DIFX_STORE", store}))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\GarviVio")
        End Try
        Assert.Equal("i386", File.ReadAllText(Path.Combine(dir, "difxapi.dll")))
        Assert.Equal({Path.Combine(dir, "drivers", "ftdibus.inf") & vbTab & "11"}, File.ReadAllLines(store))
    End Sub

    <Fact>
    Public Sub Driver_install_that_fails_waits_on_its_error_dialog()
        ' A folder without the inf is refused before the install; a driver store that cannot be
        ' written (its folder is missing) makes the install itself fail.
        For Each withInf As Boolean In {False, True}
            Dim dir As String = InstallFolder(withInf)
            ' For the case with the inf, the store's folder "missing" does not exist.
            Dim store As String = Path.Combine(NewTempDir(), If(withInf, "missing/store", "store"))
            Dim p As Process = Start("MillDriverInstall.exe", {"PROCESSOR_ARCHITECTURE", "x86", "DIFX_STORE", store}, "a", "b", "src", dir)
            Try
                ' Still running after 5 seconds means it is waiting on its error dialog. The
                ' Finally kills it.
                Assert.False(p.WaitForExit(5000))
                ' With the inf, the dll is copied before the install fails. Without it, nothing is
                ' copied.
                Assert.Equal(withInf, File.Exists(Path.Combine(dir, "difxapi.dll")))
                Assert.False(File.Exists(store))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub MoveFiles_install_copies_the_known_folders_and_makes_the_shortcuts()
        ' inst ends in "/" because the paths below are built from it by concatenation.
        Dim src As String = NewTempDir(), inst As String = NewTempDir() & "/", xdg As String = NewTempDir()
        Dim id As String = Guid.NewGuid().ToString("N")
        ' Only the Firmware and schedules files may arrive in the data folder; the other three
        ' check that nothing else is copied. The id in each name keeps them apart from files
        ' already there.
        For Each f As String In {"Firmware/" & id & ".bin", "schedules/" & id & ".lsch", "other/" & id & ".txt", "Library/" & id, "Backup/deeper/" & id & ".cbk"}
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(src, f)))
            File.WriteAllText(Path.Combine(src, f), f)
        Next
        File.WriteAllText(inst & "cmsnew.ico", "")
        Dim data As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/MillSuite/"
        ' The source folder "schedules" arrives in the data folder as "Schedules".
        Dim copied As String() = {data & "Firmware/" & id & ".bin", data & "Schedules/" & id & ".lsch"}
        Try
            ' "i" installs. Source and install folders are the third and fourth arguments, and the
            ' shortcuts go under the XDG_DATA_DIRS folder.
            Finish(Start("MoveFiles.exe", {"XDG_DATA_DIRS", xdg}, "i", "x", src, inst, "1", "1", "0"))
            Assert.Equal("Firmware/" & id & ".bin", File.ReadAllText(copied(0)))
            Assert.Equal("schedules/" & id & ".lsch", File.ReadAllText(copied(1)))
            Assert.True(File.Exists(Path.Combine(src, "Firmware", id & ".bin")))       ' a copy: the source stays
            ' Nothing carrying the id appears in the data folder apart from the two expected
            ' copies.
            Assert.Empty(Directory.GetFiles(data, id & "*", SearchOption.AllDirectories).Except(copied))
            For Each link As String In {xdg & "/applications/Programs/Management Suite.lnk", xdg & "/desktop/Management Suite.lnk"}
                Dim entry As String() = File.ReadAllLines(link)
                Assert.Contains("Exec=""" & inst & "MillenniumSuite.exe""", entry)
                Assert.Contains("Path=" & inst, entry)
                Assert.Contains("Icon=" & inst & "cmsnew.ico", entry)
            Next
        Finally
            ' The copies sit in the shared data folder, so they are deleted even when an assertion
            ' fails.
            For Each f As String In copied
                File.Delete(f)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub MoveFiles_uninstall_deletes_the_shortcuts()
        Dim xdg As String = NewTempDir()
        Dim links As String() = {xdg & "/applications/Programs/Management Suite.lnk", xdg & "/desktop/Management Suite.lnk"}
        For Each link As String In links
            Directory.CreateDirectory(Path.GetDirectoryName(link))
            File.WriteAllText(link, "[Desktop Entry]")
        Next
        ' "u" alone removes both shortcut files.
        Finish(Start("MoveFiles.exe", {"XDG_DATA_DIRS", xdg}, "u"))
        Assert.False(File.Exists(links(0)))
        Assert.False(File.Exists(links(1)))
    End Sub

End Class
