' A form that preinstalls a driver package in the background and then closes itself. Showing the
' form starts the worker, which works out the install directory from command-line arguments or
' registry values. It checks that drivers\ftdibus.inf exists there and makes sure difxapi.dll can
' be loaded, copying an architecture-specific copy into the install directory if the system folder
' lacks one. It then calls DriverPackageInstall. Any failure goes to the Catch, which shows a help
' message on the form's thread. When the worker finishes, RunWorkerCompleted closes the form.
Imports System.Runtime.InteropServices

Public Class MillDriverInstall
    Public MyThread As Threading.Thread

    ''' <summary>
    ''' With Auto on Windows these resolve to the Unicode entry points, matching the Auto charset of
    ''' INSTALLERINFO. A zero return means success.
    ''' </summary>
    Declare Auto Function DriverPackageInstall Lib "DIFxAPI.dll" (ByVal DriverPackageInfPath As String, _
                                                              ByVal Flags As Integer, _
                                                              ByVal pInstallerInfo As IntPtr, _
                                                              ByRef pNeedReboot As Boolean) As Integer

    Declare Auto Function DriverPackageUninstall Lib "DIFxAPI.dll" (ByVal DriverPackageInfPath As String, _
                                                                ByVal Flags As Integer, _
                                                                ByVal pInstallerInfo As IntPtr, _
                                                                ByRef pNeedReboot As Boolean) As Integer

    Private Declare Function FreeLibrary Lib "kernel32" Alias "FreeLibrary" (ByVal hLibModule As Int32) As Int32 'Close handle
    ''' <summary>
    ''' The ANSI variant takes the full path of the local difxapi.dll copy.
    ''' </summary>
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Int32 'Open library

    ''' <summary>
    ''' Each flag is a single distinct bit, so adding flags gives the same value as Or.
    ''' </summary>
    Private Const DRIVER_PACKAGE_REPAIR As Integer = &H1
    Private Const DRIVER_PACKAGE_SILENT As Integer = &H2
    Private Const DRIVER_PACKAGE_FORCE As Integer = &H4
    Private Const DRIVER_PACKAGE_ONLY_IF_DEVICE_PRESENT As Integer = &H8
    Private Const DRIVER_PACKAGE_LEGACY_MODE As Integer = &H10
    Private Const DRIVER_PACKAGE_DELETE_FILES As Integer = &H20

    Private SourceDir As String = ""
    Private DestDir As String = ""
    Private tDest As String = ""

    ''' <summary>
    ''' Reads value RegKey under RegPath\prg. A missing key yields Nothing, and an exception is
    ''' reported in a dialog and returns an empty string.
    ''' </summary>
    Private Function RegKey_Get(ByVal RegPath As String, ByVal prg As String, ByVal RegKey As String) As String
        Try
            Dim rk As String = My.Computer.Registry.GetValue(RegPath + "\" + prg, RegKey, Nothing)
            Return (rk)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Registry read failed...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ("")
        End Try

    End Function


    Private Sub MillDriverInstall_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Start_BackWorker()
    End Sub


    Public Sub Start_BackWorker()
        Try
            ' RunWorkerAsync throws if the worker is already busy; that exception is swallowed, so
            ' a second start does nothing.
            Me.BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Stop_BackWorker()
        Me.BackgroundWorker1.CancelAsync()  '   Tell the Thread that we are about to kill it off in a controlled manner...
    End Sub

    ''' <summary>
    ''' The sequential layout and Auto charset make each String marshal as a pointer to a native
    ''' string, in declaration order.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure INSTALLERINFO
        Dim pApplicationId As String
        Dim pDisplayName As String
        Dim pProductName As String
        Dim pMfgName As String
    End Structure

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim NeedsReboot As Boolean
            Dim flag As Integer
            Dim inf As String
            Dim myInstallerInfo As INSTALLERINFO
            Dim pInfo As IntPtr
            Dim Result As Integer
            Dim hDifxApi As Integer

            Dim strAdditionalInstallNotes As String = ""

            Try
                Dim args As String() = Environment.GetCommandLineArgs
                ' Index 0 is the executable, so these are the third and fourth user arguments. Too
                ' few arguments throw and are swallowed, leaving the fields as they were.
                SourceDir = args(3)
                DestDir = args(4)
            Catch ex As Exception
            End Try

            Try
                ' In VB a Nothing string compares equal to "", so a missing registry value also
                ' falls through to the next source. The machine-wide setting is tried before the
                ' per-user one.
                If DestDir = "" Then
                    DestDir = RegKey_Get("HKEY_LOCAL_MACHINE\SOFTWARE\GarviVio", "Install", "Directory")
                End If
                If DestDir = "" Then
                    DestDir = RegKey_Get("HKEY_CURRENT_USER\SOFTWARE\GarviVio", "Install", "Directory")
                End If
            Catch ex As Exception
            End Try

            ' Throwing routes control to the Catch, which shows the driver-folder advice.
            If DestDir = "" Then
                Throw New System.Exception("")
            End If

            If Not DestDir.EndsWith("\") Then
                DestDir &= "\"
            End If
            ' Example: "C:\App" becomes "C:\App\". tDest keeps "C:\App\" and DestDir becomes
            ' "C:\App\drivers\ftdibus.inf".
            tDest = DestDir
            DestDir &= "drivers\ftdibus.inf"

            If System.IO.File.Exists(DestDir) = False Then
                Throw New System.Exception("")
            Else
                Application.DoEvents()

                inf = DestDir
                Dim sys32 As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
                If Not sys32.EndsWith("\") Then
                    sys32 &= "\"
                End If

                sys32 &= "difxapi.dll"

                ' tDest2 keeps the install directory, while tDest now names the local difxapi.dll,
                ' for example "C:\App\difxapi.dll".
                Dim tDest2 As String = tDest
                tDest &= "difxapi.dll"
                If System.IO.File.Exists(sys32) = False Then
                    Dim ProcessorArchitecture As String = _
                        Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE")
                    ' A null PROCESSOR_ARCHITECTURE makes ToLower throw, and any architecture
                    ' other than x86 or amd64 throws explicitly. Both reach the Catch.
                    If ProcessorArchitecture.ToLower = "x86" Then
                        tDest2 &= "drivers\i386\difxapi.dll"
                    Else
                        If ProcessorArchitecture.ToLower = "amd64" Then
                            tDest2 &= "drivers\amd64\difxapi.dll"
                        Else
                            Throw New System.Exception("")
                        End If
                    End If

                    ' File.Copy does not overwrite, so an existing local copy is kept.
                    If System.IO.File.Exists(tDest) = False Then
                        System.IO.File.Copy(tDest2, tDest)
                    End If

                End If

                ' LEGACY_MODE &H10 plus REPAIR &H1 gives &H11, which is 17.
                flag = DRIVER_PACKAGE_LEGACY_MODE + DRIVER_PACKAGE_REPAIR
                NeedsReboot = False
                myInstallerInfo = New INSTALLERINFO
                myInstallerInfo.pApplicationId = 0
                myInstallerInfo.pDisplayName = 0
                myInstallerInfo.pProductName = 0
                myInstallerInfo.pMfgName = 0

                ' Unmanaged memory sized to the structure is needed because the API takes a raw
                ' pointer. It is freed right after the call returns.
                pInfo = Runtime.InteropServices.Marshal.AllocHGlobal(Marshal.SizeOf(myInstallerInfo))


                Runtime.InteropServices.Marshal.StructureToPtr(myInstallerInfo, pInfo, False)

                ' Loading the local copy by full path happens before the first call through the
                ' bare-named Declare, so that call can find the module already loaded.
                hDifxApi = LoadLibrary(tDest)

                Result = DriverPackageInstall(inf, flag, pInfo, NeedsReboot)

                Runtime.InteropServices.Marshal.FreeHGlobal(pInfo)

                hDifxApi = 0
                Try
                    FreeLibrary(hDifxApi)
                Catch ex As Exception
                    Throw ex
                End Try

                ' A nonzero result is a Windows error code; the Catch below shows it.
                If Result <> 0 Then Throw New System.ComponentModel.Win32Exception(Result)
            End If
        Catch ex As Exception
            ' Shown on the form's thread: Mono's Windows Forms fails on a dialog from this worker thread.
            Me.Invoke(Sub() MsgBox(ex.Message & vbCrLf + vbCrLf + "The Millennium+ Carillon drivers may not have been preinstalled." + vbCr + _
                   "If the drivers cannot be automatically found when the device is connected, " + vbCr + _
                   "drivers can be found in the driver folder located where the Management Suite was installed." + vbCr + vbCr + _
                   "Please contact GarviVio Systems if you would like assistance.", MsgBoxStyle.Critical, "Driver preinstall error..."))
        Finally
            ' Runs on success and on failure alike, flagging cancellation before DoWork returns.
            Stop_BackWorker()
        End Try
    End Sub

    ''' <summary>
    ''' Raised once DoWork has returned; closing the form ends the installer.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub

    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Int32)
    Private Delegate Sub StopProgressDelegate()

    Private Sub UpdateProgress(ByVal progress As Int32)
    End Sub


    ''' <summary>
    ''' Re-invokes itself on the form's thread when called from elsewhere, because Close must run on
    ''' the thread that owns the form.
    ''' </summary>
    Private Sub StopProgress()
        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else
            Close()

        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
