Imports System.Security.Cryptography
Imports System.IO
Imports MillCom
Imports Globals
Imports common.Basic

Public Class UpdateLibrary

    ''' <summary>
    ''' Each of these delegates matches one UI helper below. When that helper is called off the UI
    ''' thread, it wraps itself in its delegate and re-enters through Me.Invoke, so the control
    ''' updates always run on the thread that owns the form.
    ''' </summary>
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub UpdateMainStatusDelegate(ByVal maintxt As String)
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer) 'delegate for progress updating 
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)
    Private Delegate Sub UpdateProgress2Delegate(ByVal progress As Integer, ByVal enable As Boolean)
    Private Delegate Sub ClearStatusModeDelegate()

    ''' <summary>
    ''' The minimum device revision as four digits: the first two are the major part and the last
    ''' two the minor part. Check_for_Device uses Good_Firmware to refuse any update to a device
    ''' whose revision is below this value.
    ''' </summary>
    Const GOODFIRMREV As String = "0405"

    ''' <summary>
    ''' The device connection shared by every method here. Its ErrorFlag and ErrorString carry
    ''' failures out of the loading code, and StopProgress reads them for the final status line and
    ''' then clears them.
    ''' </summary>
    Public MyMillCom As MILLENNIUMCOM 'millcom
    ''' <summary>
    ''' Late-bound suite object. Load_Library calls Get_Unknown_Configurations_Click and
    ''' ReSet_Device_Info on it by name, so a missing member only fails when the call runs.
    ''' </summary>
    Public MyMillSuite As Object
    ''' <summary>
    ''' Prefix that UpdateStatus puts in front of every status message. UpdateMainStatus sets it and
    ''' StopProgress empties it at the end of a run.
    ''' </summary>
    Dim MainStatus As String = Nothing 'main status
    ''' <summary>
    ''' Set when the user chooses to cancel while the form is closing. The worker polls it and asks
    ''' for confirmation; StopProgress uses it to report the task as canceled.
    ''' </summary>
    Dim fluserCancel As Boolean = False 'user canceled via button
    ''' <summary>
    ''' Set by the worker only after the user confirms the cancel. Every device wait loop and
    ''' loading loop polls it, resets it and bails out.
    ''' </summary>
    Dim fluserCancel2 As Boolean = False
    ''' <summary>
    ''' Set when the user declines the confirmation prompt or no library file is found. StopProgress
    ''' then reports a plain "Ready" and no completed or canceled message.
    ''' </summary>
    Dim fluserStartCancel As Boolean = False
    ''' <summary>
    ''' Label of the current task. It appears in the cancel prompt and in the final status message,
    ''' and StopProgress resets it to "".
    ''' </summary>
    Dim strTask As String = Nothing
    Dim RevtoBeat As String = "0000"

#Region "Initialization"

    ''' <summary>
    ''' Keeps the device connection and suite object passed in by the caller. Every device call on
    ''' this form goes through MyMillCom, so it must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal millcom As MILLENNIUMCOM, ByVal msuite As Object)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        MyMillCom = millcom
        MyMillSuite = msuite
    End Sub

#End Region 'Stuff that happends at the very beginning

#Region "Thread Handling"

    ''' <summary>
    ''' Disables the buttons and resets the error and cancel flags, then starts the worker only if
    ''' it is idle. A second call during a run therefore only repeats Disable_All.
    ''' </summary>
    Public Sub Start_BackWorker()
        Try
            Disable_All()
            If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()

        Catch ex As Exception
            Exception_Handler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only requests cancellation. DoWork sees CancellationPending, returns, and RunWorkerCompleted
    ''' then posts the final status through StopProgress.
    ''' </summary>
    Public Sub Stop_BackWorker()
        BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' The worker does no device work itself; loading runs on the UI thread with DoEvents. The
    ''' worker only stays busy as a "running" marker that FormClosing checks, and it turns a
    ''' close-time cancel request into fluserCancel2.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Do
            ' Polls every 50 ms until either Stop_BackWorker or FormClosing raises a flag.
            While BackgroundWorker1.CancellationPending = False And fluserCancel = False
                Threading.Thread.Sleep(50)
            End While
            If fluserCancel Then
                Dim Response As Integer = 0
                ' This prompt runs on the worker thread, so the UI thread keeps loading while the
                ' question is open.
                Response = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Management Suite")
                ' A result of 7 is MsgBoxResult.No: the request is withdrawn and the Do loop goes
                ' back to waiting instead of ending the worker.
                If Response = 7 Then
                    fluserCancel = False
                    Continue Do
                Else
                    ' On Yes, the loading loops see this flag the next time they poll and exit.
                    ' The worker then finishes, and the completion handler reports the task as
                    ' canceled.
                    fluserCancel2 = True
                End If
            End If
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Raised on the UI thread once DoWork returns. It is the single place where a run's outcome is
    ''' written to the status bar and the buttons come back.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub

    Private Sub UpdateProgress(ByVal progress As Integer)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Me.Invoke(d, New Object() {progress})
        Else
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        End If
    End Sub

    ''' <summary>
    ''' Outcomes are checked in priority order: a device or file error first, then a declined start,
    ''' then a user cancel, and otherwise success. Each flag is cleared when it is reported, so the
    ''' next run starts clean.
    ''' </summary>
    Private Sub StopProgress()

        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else
            MainStatus = ""
            ' ErrorFlag comes first, so a run that both failed and was canceled reports the error
            ' string.
            If MyMillCom.ErrorFlag = True Then
                MyMillCom.ErrorFlag = False
                StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Then
                fluserStartCancel = False
                StatusAll.Text = "Ready"
            Else
                If fluserCancel Then
                    fluserCancel = False
                    StatusAll.Text = "Ready..." & strTask & " canceled!"
                Else
                    StatusAll.Text = "Ready..." & strTask & " completed!"
                End If
            End If
            ' Clearing strTask here means a later cancel prompt or status message never shows a
            ' stale label.
            strTask = ""
            Enable_All()
        End If

    End Sub

    ''' <summary>
    ''' Puts the form into its busy state before a run. It also clears ErrorFlag and both cancel
    ''' flags, so leftovers from an earlier run cannot end the new one at once.
    ''' </summary>
    Private Sub Disable_All()
        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d, New Object() {})
        Else
            Me.Cursor = Cursors.WaitCursor
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            fluserCancel2 = False
            CMDAutoUpdate.Enabled = False
            CMDPMCUpdate.Enabled = False
            ' Shows the overall progress bar at 0 so the bar is visible from the start of the run.
            UpdateProgress1(0, True)
        End If
    End Sub

    Private Sub Enable_All()
        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d, New Object() {})
        Else
            Me.Cursor = Cursors.Arrow
            CMDAutoUpdate.Enabled = True
            CMDPMCUpdate.Enabled = True
        End If
    End Sub

#End Region 'Thread Handling

#Region "General_Stuff"

    ''' <summary>
    ''' Asks the user to confirm the task and file with OK/Cancel. It returns True only on OK. It
    ''' clears fluserStartCancel first and sets it again on Cancel, so StopProgress tells a declined
    ''' start apart from a finished one.
    ''' </summary>
    Private Function Confirm_User_Task(ByVal task As String, ByVal FileandPath As String) As Boolean
        Dim Response As Integer = 0
        fluserStartCancel = False

        Response = MsgBox("Confirm: " & task & vbCrLf & vbCrLf & "File: " & FileandPath, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Management Suite")
        ' A result of 1 is MsgBoxResult.OK.
        If Response = 1 Then
            Me.Cursor = Cursors.WaitCursor
            Return True
        Else
            fluserStartCancel = True
            Return False
        End If

    End Function

    ''' <summary>
    ''' Checks, in order, that a device handle exists, that the revision is four numeric characters
    ''' at or above GOODFIRMREV, and that the device reports ready. Each failure shows its own
    ''' message and returns False, so the caller just exits.
    ''' </summary>
    Private Function Check_for_Device() As Boolean
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If
        ' Good_Firmware reads fixed character positions, so the length and numeric checks must
        ' pass first. For example, "0406" passes (4.06 ≥ 4.05), "0312" fails the firmware check,
        ' and "4.1" is reported as invalid.
        If MyMillCom.DeviceRevision.Length = 4 And IsNumeric(MyMillCom.DeviceRevision) Then
            If Not Good_Firmware(MyMillCom.DeviceRevision) Then
                MessageBox.Show("The revision " & MyMillCom.DeviceRevision & " of your device is older than the required revision " & GOODFIRMREV & " needed to update the library! Please contact Bellwood Carillon Co. for assistance.", "Update Library", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Else
            MessageBox.Show("The device revision is invalid!" & vbCrLf & vbCrLf & MyMillCom.DeviceRevision, "Update Library", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If MyMillCom.Check_Device_Ready() = False Then
            Return False
        End If

        Return True
    End Function

#End Region 'General Stuff

#Region "Status_Handling"

    ''' <summary>
    ''' Sets the prefix and then repaints with an empty detail. Messages from UpdateStatus then
    ''' read, for example, "Updating library...loading x.sfi".
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else
            MainStatus = maintxt
            UpdateStatus("")
        End If
    End Sub

    ''' <summary>
    ''' Updates the status text and the mode/status pair read from the device.
    ''' </summary>
    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else
            StatusAll.Text = MainStatus & statustxt
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            ' Refresh is needed because loading runs on the UI thread. The label would otherwise
            ' stay stale between DoEvents calls.
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Clears only the mode label. The main status line is left for StopProgress to overwrite.
    ''' </summary>
    Private Sub ClearStatus()
        If Me.InvokeRequired Then
            Dim d As New ClearStatusModeDelegate(AddressOf ClearStatus)
            Me.Invoke(d)
        Else
            StatusMode.Text = ""
        End If
    End Sub

#End Region 'Status Handling

#Region "Device_Communications"

    ''' <summary>
    ''' Drives the device to Normal mode and then waits for Normal plus Ready. It returns False on a
    ''' device error or a user cancel. If the device falls back to Slave during either wait, the
    ''' whole sequence restarts from the first request.
    ''' </summary>
    Private Function Put_Unit_in_Normal_Mode() As Boolean
        Do
            UpdateStatus("Waiting for normal mode...")
            ' Resends the Normal request on every pass and rereads the status, until the device
            ' reports Normal or MyMillCom flags an error.
            While MyMillCom.DeviceMode <> "Normal" And MyMillCom.ErrorFlag = False
                My.Application.DoEvents()
                If fluserCancel2 Then
                    fluserCancel2 = False
                    Return False
                End If

                MyMillCom.Put_Device_Normal()
                MyMillCom.Set_Device_Status()
                UpdateStatus("Waiting for Normal Mode...")
            End While
            ' Waits one second so a device that briefly reported Normal can settle. If it is back
            ' in Slave on the re-read, the request phase starts again.
            Threading.Thread.Sleep(1000)
            MyMillCom.Set_Device_Status()
            If MyMillCom.ErrorFlag Then Exit Do
            If MyMillCom.DeviceMode = "Slave" Then
                Continue Do
            End If

            ' Second phase: Normal alone is not enough, and the loop keeps polling until the
            ' status is also Ready.
            While Not (MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready") And MyMillCom.ErrorFlag = False
                My.Application.DoEvents()
                If fluserCancel2 Then
                    fluserCancel2 = False
                    Exit Do
                End If
                MyMillCom.Set_Device_Status()
                UpdateStatus("Waiting for Normal Ready...")
                ' Continue Do inside this While jumps straight to the top of the outer Do, so the
                ' Normal request is sent again.
                If MyMillCom.DeviceMode = "Slave" Then
                    Continue Do
                End If
            End While
            MyMillCom.Set_Device_Status()
            If MyMillCom.ErrorFlag = True Then Exit Do
            Return True
        Loop

        ' Reached only through Exit Do, after an error or a user cancel.
        Return False
    End Function

    ''' <summary>
    ''' Polls the device status until it reads Ready. It returns False only on a user cancel. When
    ''' ErrorFlag ends the loop it still returns True, so callers must check ErrorFlag or the result
    ''' of their next device call.
    ''' </summary>
    Public Function Wait_Device_Ready() As Boolean
        MyMillCom.Set_Device_Status()
        While MyMillCom.DeviceStatus <> "Ready" And MyMillCom.ErrorFlag = False
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Set_Device_Status()
        End While
        Return True
    End Function

    ''' <summary>
    ''' Selects the bank and then the index within it, waiting for Ready before each command. It
    ''' fails only if one of the two set commands returns False.
    ''' </summary>
    Public Function Set_Device_Bank_and_Index(ByVal bank As Integer, ByVal index As Integer) As Boolean
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank(bank) = False Then Return False
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank_Index(index) = False Then Return False
        Return True
    End Function

    Private Sub Normal_Mode()
        'put unit in normal mode
Again:
        StatusAll.Text = "Waiting for normal mode..."
        While MyMillCom.DeviceMode <> "Normal" And MyMillCom.ErrorFlag = False
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Exit Sub
            End If
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        End While
        Threading.Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" Then GoTo Again

    End Sub

    ''' <summary>
    ''' Selects a bank, makes sure it is blank, and sets the index to 0 for writing. A bank that is
    ''' already blank is not erased. Only a user cancel, a failed command, an error flag or five
    ''' failed erases return False.
    ''' </summary>
    Public Function Set_Device_Bank_and_Erase(ByVal bank As Integer) As Boolean
        Dim CountTries As Integer = 0

        If Not Wait_Device_Ready() Then Return False
        If MyMillCom.Set_Flash_Bank(bank) = False Then Return False

        If Not Wait_Device_Ready() Then Return False
        If MyMillCom.Flash_Bank_Status_Blank = False Then
            If MyMillCom.ErrorFlag Then Return False
            ' Tries the erase at most five times, checking blank after each one. For example, a
            ' bank that reads blank after the second erase jumps to SetIndex with CountTries at 1.
            While CountTries <> 5

                If Not Wait_Device_Ready() Then Return False
                If MyMillCom.Flash_Erase_Bank = False Then Return False

                If Not Wait_Device_Ready() Then Return False
                If MyMillCom.Flash_Bank_Status_Blank = True Then GoTo SetIndex

                If MyMillCom.ErrorFlag Then
                    Return False
                End If
                CountTries += 1
            End While
            ' All five attempts left the bank non-blank. An error is recorded so StopProgress
            ' reports it with the bank number.
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "Failed erasing bank " & Trim(Str(bank)) & "...may not exist!"
            Return False
        End If

' Both paths end here, so the bank is written from index 0.
SetIndex:
        If Not Wait_Device_Ready() Then Return False
        If MyMillCom.Set_Flash_Bank_Index(0) = False Then Return False

        Return True
    End Function

    Private Function Erase_Banks(ByVal sbank As Integer, ByVal ebank As Integer, ByVal useProgressBar As Boolean) As Boolean

        Dim i As Integer = sbank
        Dim p_total As Integer = 0
        Dim p_index As Integer = 0

        If useProgressBar Then
            p_total = (ebank - sbank) + 1
            UpdateProgress1(0, True)
        End If

        For i = sbank To ebank

            p_index += 1
            If Set_Device_Bank_and_Erase(i) = False Then
                If useProgressBar Then
                    UpdateProgress1(0, False)
                End If
                Return False
            End If

            If useProgressBar Then
                Dim j As Integer = CInt(System.Math.Abs(p_index / p_total) * 100)
                UpdateProgress1(j, True)
            End If

        Next

        If useProgressBar Then
            UpdateProgress1(0, False)
        End If

        Return True
    End Function

    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {progress, enable})
        Else
            If enable Then
                ProgressBar1.Visible = True
            Else
                ProgressBar1.Visible = False
            End If
            ProgressBar1.Value = progress
        End If
    End Sub

    Private Sub UpdateProgress2(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress2Delegate(AddressOf UpdateProgress2)
            Me.Invoke(d, New Object() {progress, enable})
        Else
            If enable Then
                ProgressBar2.Visible = True
            Else
                ProgressBar2.Visible = False
            End If
            ProgressBar2.Value = progress
        End If
    End Sub

    Private Sub Check_Good_Firmware(ByVal RevofFile As String)
        Dim h1 As Integer
        Dim l1 As Integer
        Dim h2 As Integer
        Dim l2 As Integer

        h1 = CInt(Val(RevofFile.Substring(4, 2).Trim))
        l1 = CInt(Val(RevofFile.Substring(6, 2).Trim))
        h2 = CInt(Val(RevtoBeat.Substring(0, 2).Trim))
        l2 = CInt(Val(RevtoBeat.Substring(2, 2).Trim))

        If h1 >= h2 And l1 >= l2 Or l1 > l2 Then
            RevtoBeat = RevofFile.Substring(4, 4).Trim
        End If

    End Sub

    ''' <summary>
    ''' Compares a four-character revision with GOODFIRMREV as two-digit major and minor numbers.
    ''' For example, "0501" gives 5 &gt; 4 and passes, "0404" gives 4 = 4 with 4 &lt; 5 and fails,
    ''' and "0405" passes.
    ''' </summary>
    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim h1 As Integer
        Dim l1 As Integer
        Dim h2 As Integer
        Dim l2 As Integer

        h1 = CInt(Val(RevofFile.Substring(0, 2).Trim))
        l1 = CInt(Val(RevofFile.Substring(2, 2).Trim))
        h2 = CInt(Val(GOODFIRMREV.Substring(0, 2).Trim))
        l2 = CInt(Val(GOODFIRMREV.Substring(2, 2).Trim))

        If h1 > h2 Or (h1 = h2 And l1 >= l2) Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region 'Device Communications

#Region "Update Library"

    ''' <summary>
    ''' Automatic path. It checks the device, marks the form busy while it searches the library
    ''' folder, confirms the newest matching file, and loads it. Every path ends in Stop_BackWorker,
    ''' so the completion status always appears.
    ''' </summary>
    Private Sub CMDAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDAutoUpdate.Click
        Dim FilePath As String

        If Check_for_Device() = False Then Exit Sub

        strTask = "Auto Update Library"
        ' Starting the worker before the search means a missing folder or file is reported through
        ' StopProgress ("Ready" or the error string).
        Start_BackWorker()

        FilePath = Auto_Find_FILE()

        If FilePath <> "" Then
            strTask = "Auto Update Library" & vbCrLf & vbCrLf & FilePath
            If Confirm_User_Task(strTask, FilePath) = True Then
                ' The worker normally is still busy from the first start, so this mainly reruns
                ' Disable_All, which clears the flags before loading.
                Start_BackWorker()
                UpdateMainStatus("Updating library...")
                Load_Library(FilePath)
            End If
        End If

        Stop_BackWorker()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Orders two files by last write time. Auto_Find_FILE replaces its candidate only when the
    ''' result is 1, meaning the new file is strictly newer.
    ''' </summary>
    Private Function CompareFileInfos(ByVal file1 As FileInfo, ByVal file2 As FileInfo) As Integer
        Return DateTime.Compare(file1.LastWriteTime, file2.LastWriteTime)
    End Function

    ''' <summary>
    ''' Searches the Library folder under the application's start-up path for the newest .sfi or
    ''' .sui file that belongs to this device. It returns its full path, or "" after setting
    ''' ErrorFlag or fluserStartCancel so that StopProgress reports why.
    ''' </summary>
    Private Function Auto_Find_FILE() As String
        Dim UPfolder As String = Application.StartupPath & "\Library\"
        If Not System.IO.Directory.Exists(UPfolder) Then
            System.IO.Directory.CreateDirectory(UPfolder)
        End If

        ' The check runs again after CreateDirectory, so a folder that still cannot be found is
        ' reported as an error.
        If Not System.IO.Directory.Exists(UPfolder) Then
            MessageBox.Show("Update folder not found!" & vbCrLf & vbCrLf & UPfolder, "Update folder not found...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "Update folder not found"
            Return ""
        End If

        Dim dirUPfolder As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(UPfolder)
        Dim foundfile As System.IO.FileInfo = Nothing

        For Each fileorfolder As System.IO.FileSystemInfo In dirUPfolder.GetFileSystemInfos()

            ' Only the two serial-specific extensions are picked up automatically. Any other
            ' library type must be chosen through the manual dialog.
            If fileorfolder.Extension.ToLower = ".sfi" Or fileorfolder.Extension.ToLower = ".sui" Then
                ' The first eight characters must equal the device serial. For example, a serial
                ' of eight characters plus ".sfi" is 12 characters, which passes the length test.
                ' A name of 11 characters or fewer is skipped before Substring could fail.
                If fileorfolder.Name.Length > 11 Then
                    If fileorfolder.Name.Substring(0, 8) = MyMillCom.DeviceSerial Then
                        If foundfile Is Nothing Then
                            foundfile = fileorfolder
                        Else
                            If CompareFileInfos(fileorfolder, foundfile) = 1 Then
                                foundfile = fileorfolder
                            End If
                        End If
                    End If
                End If
            End If

        Next

        Dim FileandPath As String = ""
        If foundfile IsNot Nothing Then
            FileandPath = foundfile.FullName
        Else
            MessageBox.Show("No library files found!", "No library files found!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' A missing file counts as a declined start, so the status returns to a plain "Ready".
            fluserStartCancel = True
            Return ""
        End If

        Return FileandPath

    End Function

    ''' <summary>
    ''' Validates a library file against the connected device, then writes it bank by bank. It puts
    ''' the device in slave mode, decrypts each chunk with DES and sends it to the device, then
    ''' returns the device to normal mode and refreshes the suite. Every exit, early or not, goes
    ''' through Finally, which closes the file and stops the worker.
    ''' </summary>
    Private Sub Load_Library(ByVal FileandPath As String)

        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing

        Try
            Dim bFile425 As Boolean

            If IO.File.Exists(FileandPath) = False Then
                MessageBox.Show("File not found!" & vbCrLf & vbCrLf & FileandPath, "File not found...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File not found!"
                Exit Sub
            End If

            ' bFile425 is True for models starting with "22" other than 2209–2212. For example,
            ' "2206" and "22SD" set it, and "2210" and "2106" do not. It selects which file-size
            ' layout is accepted.
            If MyMillCom.DeviceModel.Substring(0, 2) = "22" And MyMillCom.DeviceModel <> "2209" And MyMillCom.DeviceModel <> "2210" _
                And MyMillCom.DeviceModel <> "2211" And MyMillCom.DeviceModel <> "2212" Then
                bFile425 = True
            End If

            fs = New FileStream(FileandPath, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)

            Dim ir As Integer = 0

            ' An exact multiple of 67584 bytes is the plain layout and is rejected when bFile425
            ' is set. Otherwise the size must be 675440 (10 × 67544) plus a multiple of 67584, and
            ' only bFile425 devices accept it. Any other size is corrupt.
            If fs.Length Mod 67584 <> 0 Then
                If (fs.Length - 675440) Mod 67584 = 0 Then
                    If bFile425 = False Then
                        MessageBox.Show("File not valid for this device!" & vbCrLf & vbCrLf & FileandPath, "File not valid...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "File not valid for this device!"
                        Exit Sub
                    End If
                    ' ir counts the records to load. For example, 675440 + 2 × 67584 = 810608
                    ' bytes gives 2 + 10 = 12 records, the first ten being the shorter 67544-byte
                    ' kind.
                    ir = CInt(((fs.Length - 675440) / 67584) + 10)
                Else
                    MessageBox.Show("File is corrupt!" & vbCrLf & vbCrLf & FileandPath, "File is corrupt...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "File is corrupt!"
                    Exit Sub
                End If
            Else
                If bFile425 Then
                    MessageBox.Show("File not valid for this device!" & vbCrLf & vbCrLf & FileandPath, "File not valid...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "File not valid for this device!"
                    Exit Sub
                End If
                ' For example, 5 × 67584 = 337920 bytes gives 5 records. A zero-length file gives
                ' 0, so the main loop writes nothing and at most erases banks.
                ir = CInt(fs.Length / 67584)

            End If

            ' The checks below read characters 1, 2 and 3 of the extracted extension. With the
            ' dialog's patterns such as .sfi, these are the three letters after the dot: key type,
            ' completion behaviour and model family.
            Dim extFilePath As String = ExtractExtension(FileandPath)

            Dim bFileF As Boolean = False

            Dim bPeakOff As Boolean = False
            ' 'f' sets bFileF, which makes the main loop erase every bank after the last record.
            ' 'u' skips that step and is refused on SD models.
            If extFilePath.Substring(2, 1).ToLower = "f" Then
                bFileF = True
            ElseIf extFilePath.Substring(2, 1).ToLower = "u" Then
                bFileF = False
                If MyMillCom.DeviceModel = "21SD" Or MyMillCom.DeviceModel = "22SD" Then
                    MessageBox.Show("Library file not compatible with device!" & vbCrLf & vbCrLf & FileandPath, "Library file not compatible...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "Library file not compatible with device!"
                    Exit Sub
                End If
            Else
                MessageBox.Show("File extension is corrupt!" & vbCrLf & vbCrLf & FileandPath, "File extension is corrupt...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File extension is corrupt!"
                Exit Sub
            End If

            ' Only bFile425 devices accept the 'o', 'p', 'd' and 'e' families, matching the table
            ' below, which ties them to 2201 and 22SD.
            If bFile425 = False Then
                If extFilePath.Substring(3, 1).ToLower = "o" Or extFilePath.Substring(3, 1).ToLower = "p" _
                    Or extFilePath.Substring(3, 1).ToLower = "d" Or extFilePath.Substring(3, 1).ToLower = "e" _
                    Then
                    MessageBox.Show("Library file not compatible with device!" & vbCrLf & vbCrLf & FileandPath, "Library file not compatible...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "Library file not compatible with device!"
                    Exit Sub
                End If
            End If

            ' SD models never use the erase-to-end completion, whatever the extension says.
            Dim bsd As Boolean = False ' force this to false unless it is an sd card
            If MyMillCom.DeviceModel = "21SD" Or MyMillCom.DeviceModel = "22SD" Then
                bFileF = False
                bsd = True
            End If

            Dim belseries As Boolean = False
            If MyMillCom.DeviceModel = "2201" Then
                belseries = True
            End If

            ' bPeakOff sends record 10, and on SD models also record 1, to the bank at
            ' DeviceSDBankBeg. After that record, bPeakOn returns placement to the regular banks.
            If extFilePath.Substring(3, 1).ToLower = "e" Or extFilePath.Substring(3, 1).ToLower = "t" Or extFilePath.Substring(3, 1).ToLower = "p" Then
                bPeakOff = True
            End If

            Dim bCommon As Boolean = False
            ' 's' files are bound to one device: the key is the device serial, and the file name
            ' must begin with that serial. 'c' files use the fixed common key.
            If extFilePath.Substring(1, 1).ToLower = "s" Then
                bCommon = True

                Dim fname As String = Extract_Filename_Without_Extension(FileandPath)
                ' Names shorter than eight characters fail here before Substring(0, 8) could
                ' throw.
                If fname.Length > 7 Then
                    fname = fname.Substring(0, 8)
                    If fname <> MyMillCom.DeviceSerial Then
                        MessageBox.Show("Library file not valid for this device!" & vbCrLf & vbCrLf & FileandPath, "Library file not valid for this device!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "Library file not valid for this device!"
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Library file not valid for this device!" & vbCrLf & vbCrLf & FileandPath, "Library file not valid for this device!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "Library file not valid for this device!"
                    Exit Sub
                End If
            ElseIf extFilePath.Substring(1, 1).ToLower = "c" Then
                bCommon = False
            Else
                MessageBox.Show("File extension is corrupt!" & vbCrLf & vbCrLf & FileandPath, "File extension is corrupt...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File extension is corrupt!"
                Exit Sub
            End If

            ' Maps the third letter to the models it may be loaded on. An unknown letter keeps
            ' good_lib_file True, so only the listed letters restrict a file.
            Dim good_lib_file As Boolean = True 'used to test if this library file is for this device  
            If extFilePath.Substring(3, 1).ToLower = "i" Then
                If MyMillCom.DeviceModel = "2100" Or MyMillCom.DeviceModel = "2101" Or MyMillCom.DeviceModel = "2106" Or MyMillCom.DeviceModel = "2108" _
                    Or MyMillCom.DeviceModel = "2110" Or MyMillCom.DeviceModel = "2111" Or MyMillCom.DeviceModel = "2112" Then
                Else
                    good_lib_file = False
                End If
            ElseIf extFilePath.Substring(3, 1).ToLower = "s" Or extFilePath.Substring(3, 1).ToLower = "t" Then
                If MyMillCom.DeviceModel <> "21SD" Then
                    good_lib_file = False
                End If
            ElseIf extFilePath.Substring(3, 1).ToLower = "d" Or extFilePath.Substring(3, 1).ToLower = "e" Then
                If MyMillCom.DeviceModel <> "22SD" Then
                    good_lib_file = False
                End If
            ElseIf extFilePath.Substring(3, 1).ToLower = "o" Or extFilePath.Substring(3, 1).ToLower = "p" Then
                If MyMillCom.DeviceModel <> "2201" Then
                    good_lib_file = False
                End If
            ElseIf extFilePath.Substring(3, 1).ToLower = "n" Then
                If MyMillCom.DeviceModel = "2206" Or MyMillCom.DeviceModel = "2208" Then
                Else
                    good_lib_file = False
                End If
            ElseIf extFilePath.Substring(3, 1).ToLower = "b" Then
                If MyMillCom.DeviceModel = "2209" Or MyMillCom.DeviceModel = "2210" _
                    Or MyMillCom.DeviceModel = "2211" Or MyMillCom.DeviceModel = "2212" Then
                Else
                    good_lib_file = False
                End If
            End If

            If good_lib_file = False Then
                MessageBox.Show("Library file not valid for this device!" & vbCrLf & vbCrLf & FileandPath, "Library file not valid for this device!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "Library file not valid for this device!"
                Exit Sub
            End If

            ' Nothing is written unless the device enters slave mode. If it does not, ErrorFlag is
            ' set with "device not responding", unless MyMillCom already recorded a more specific
            ' error.
            If MyMillCom.Put_Unit_in_Slave_Mode(True, False) Then

                Call MyMillSuite.Get_Unknown_Configurations_Click(Nothing, Nothing)

                Dim recSize As Integer = 264
                Wait_Device_Ready()
                Dim ic1 As Integer
                Dim ic2 As Integer
                Dim FileLength As Integer = CInt(fs.Length)
                Dim buff(recSize) As Byte
                Dim newbuff(recSize) As Byte
                Dim ir2 As Integer
                Dim crir2 As Integer
                Dim FileName As String = ExtractFilename(FileandPath)
                Dim ipeakon As Integer
                Dim baddA As Boolean = False
                Dim stage1 As Integer = 0
                Dim stage2 As Integer = 0
                Dim bPeakOn As Boolean
                ' Walks the banks while ir2 counts the records already written. ipeakon is the
                ' target bank and is changed inside the loop: by the 2209–2212 jump, the SD jumps,
                ' the blank-bank search and the bPeakOn reset. The For step then moves it one bank
                ' further.
                For ipeakon = 0 To CInt(MyMillCom.DevicePBankEnd)

                    My.Application.DoEvents()

                    If fluserCancel2 Then
                        fluserCancel2 = False
                        Exit Sub ' if this escape comes through then we are finished here
                    End If

                    ' For 2209–2212, the second record goes to DevicePBankBeg. The blank-bank
                    ' search below then continues from there.
                    If ir2 = 1 And (MyMillCom.DeviceModel = "2209" Or MyMillCom.DeviceModel = "2210" Or MyMillCom.DeviceModel = "2211" Or MyMillCom.DeviceModel = "2212") Then
                        ipeakon = CInt(MyMillCom.DevicePBankBeg)
                    End If

                    ' For 'f' files, once every record is written, each remaining bank up to
                    ' DevicePBankEnd is erased. stage2 is fixed on the first such pass, for
                    ' example banks 40–63 give 24, and the progress bar shows the erase share
                    ' done.
                    If bFileF And ir = ir2 Then
                        If baddA = False Then
                            baddA = True
                            UpdateStatus("Completing install")
                            UpdateProgress1(0, True)
                            stage2 = CInt(MyMillCom.DevicePBankEnd - ipeakon + 1)
                        End If
                        If Set_Device_Bank_and_Erase(ipeakon) = False Then
                            MessageBox.Show("Error erasing bank!", "Error erasing bank!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        stage1 += 1
                        UpdateProgress1(CInt(System.Math.Abs(stage1 / stage2) * 100), True)
                    ElseIf ir = ir2 Then
                        Exit For
                    End If


                    ' Picks the bank for record ir2. SD and peak-off records may jump to
                    ' DeviceSDBankBeg, some early records go to the current bank, and the rest go
                    ' to the first blank bank at or after ipeakon. A record that matches no rule,
                    ' such as record 0 of a non-425 file or any record of an 'f' file, falls
                    ' through to the current bank.
                    If ir2 < ir Then

                        If bPeakOff And ((bsd And ir2 = 10) Or (bsd And ir2 = 1)) Then
                            ipeakon = CInt(MyMillCom.DeviceSDBankBeg)
                            bPeakOn = True
                        ElseIf bsd And ir2 < 10 Or (bsd And ir2 < 1) Then
                            GoTo SkipBankFind
                        ElseIf bPeakOff And belseries And ir2 = 10 Then
                            ipeakon = CInt(MyMillCom.DeviceSDBankBeg)
                            bPeakOn = True
                        ElseIf Not bFileF And bFile425 And ir2 < 10 Then
                            GoTo SkipBankFind 'don't even open file ir2 = 10.hex when using file425
                        ElseIf Not bFileF And (bFile425 And ir2 >= 10 And ir2 < ir Or Not bFile425 And ir2 >= 1 And ir2 < ir) Then
                            Dim dots As String = ""
                            While ipeakon < MyMillCom.DevicePBankEnd + 1
                                UpdateStatus("checking memory" & dots)
                                My.Application.DoEvents()
                                If fluserCancel2 Then
                                    fluserCancel2 = False
                                    Exit Sub ' if this escape comes through then we are finished here
                                End If
                                If Set_Device_Bank_and_Index(ipeakon, 0) = False Then Exit Sub
                                If MyMillCom.Flash_Bank_Status_Blank = True Then
                                    Exit While
                                End If
                                If MyMillCom.ErrorFlag = True Then Exit Sub
                                ipeakon += 1
                                dots = dots & "."
                                If dots.Length > 10 Then dots = ""
                            End While
                            ' The scan ran past DevicePBankEnd without finding a blank bank, so
                            ' loading stops and the records already written remain.
                            If ipeakon > MyMillCom.DevicePBankEnd Then
                                MessageBox.Show("Memory full! The rest of the library file will not be loaded!", "Memory full!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "Memory full!"
                                Exit Sub
                            End If
                        End If

' Every target bank is erased or confirmed blank and set to index 0 before its record is streamed.
SkipBankFind:
                        If Set_Device_Bank_and_Erase(ipeakon) = False Then
                            MessageBox.Show("Error erasing bank!", "Error erasing bank!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                        UpdateStatus("loading " & FileName)

                        ' Records 0–9 of a bFile425 file are 67544 bytes each. They are read as
                        ' 1000 chunks of 56 bytes and then one chunk of 11544 bytes: 56000 + 11544
                        ' = 67544, which ends the While exactly.
                        If bFile425 And ir2 < 10 Then
                            Dim cache As Integer = 0
                            Dim iscache As Boolean = False
                            While crir2 < 67544
                                My.Application.DoEvents()
                                If fluserCancel2 = True Then
                                    fluserCancel2 = False
                                    Exit Sub ' This escape is what is used to stop the updating process.
                                End If 'end if for process stop

                                ic2 = FileLength - ic1
                                ' cache counts chunks within the record and starts at 0 for each
                                ' record. The 11544-byte read happens only when cache reaches
                                ' 1000; the cache > 1 guard keeps the first chunk at 56 bytes.
                                If cache > 1 And cache Mod 1000 = 0 Then
                                    ic2 = 11544
                                    iscache = True
                                Else
                                    If ic2 > 56 Then ic2 = 56
                                    iscache = False
                                End If

                                br.BaseStream.Seek(ic1, SeekOrigin.Begin)
                                ReDim buff(ic2 - 1)

                                buff = br.ReadBytes(ic2)

                                ' Create a new instance of the DESCryptoServiceProvider.
                                Dim DES As New DESCryptoServiceProvider()

                                Dim ms As New MemoryStream()
                                Dim key As Byte()
                                Dim IV As Byte()
                                Dim devserial As String

                                ' DES needs an 8-byte key, so a serial that does not encode to
                                ' exactly eight bytes makes CreateDecryptor throw. The Catch then
                                ' reports it.
                                If bCommon Then
                                    devserial = MyMillCom.DeviceSerial
                                    key = System.Text.Encoding.Default.GetBytes(devserial)
                                    IV = System.Text.Encoding.Default.GetBytes("<DES_IV>")
                                Else
                                    devserial = "<DESKEY>"
                                    key = System.Text.Encoding.Default.GetBytes(devserial)
                                    IV = System.Text.Encoding.Default.GetBytes("<DES_IV>")
                                End If

                                ' FlushFinalBlock completes the decrypt and strips the padding, so
                                ' buff after ToArray can be shorter than the ic2 bytes read.
                                Dim ds As New CryptoStream(ms, DES.CreateDecryptor(key, IV), CryptoStreamMode.Write)

                                ' Write the byte array to the crypto stream and flush it.
                                ds.Write(buff, 0, buff.Length)
                                ds.FlushFinalBlock()

                                ' Read the memory stream and convert it back into byte array.
                                ds.Close()
                                buff = ms.ToArray()
                                ' Close the memory stream.
                                ms.Close()


                                ' The large decrypted chunk is sent as 45 blocks of 256 bytes
                                ' (cache2 from 1 to 45) plus one block of 16 bytes, that is 11520
                                ' + 16 = 11536 bytes. buff must hold at least that many bytes, or
                                ' Array.Copy throws.
                                If iscache Then
                                    Dim chunck As Integer = 0
                                    ReDim newbuff(255)
                                    Dim cache2 As Integer = 1
                                    While cache2 < 46
                                        Wait_Device_Ready()
                                        Array.Copy(buff, chunck, newbuff, 0, 256) 'cache
                                        If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(newbuff)) = False Then
                                            Exit Sub
                                        End If
                                        chunck = chunck + 256
                                        cache2 += 1
                                    End While
                                    Wait_Device_Ready()
                                    ReDim newbuff(15)
                                    Array.Copy(buff, chunck, newbuff, 0, 16)
                                    If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(newbuff)) = False Then
                                        Exit Sub
                                    End If
                                Else
                                    Wait_Device_Ready()
                                    If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(buff)) = False Then
                                        Exit Sub
                                    End If
                                End If
                                ' The counters advance by the encrypted length read from the file,
                                ' not the decrypted length. Seek positions and the end-of-record
                                ' test therefore stay in file bytes.
                                crir2 += ic2
                                ic1 += ic2
                                cache += 1
                                ' ProgressBar2 shows progress within the current record and
                                ' ProgressBar1 across the whole file. For example, 28000 of 67544
                                ' bytes gives 41%.
                                UpdateProgress2(CInt(System.Math.Abs(crir2 / 67544) * 100), True)
                                UpdateProgress1(CInt(System.Math.Abs(ic1 / FileLength) * 100), True)
                            End While ' This is using the second progress bar.
                        Else
                            ' Plain 67584-byte records are read as 256 chunks of 264 bytes, each
                            ' decrypted and sent as one block. The last chunk of the file is
                            ' shorter only if the file runs out.
                            While crir2 < 67584

                                My.Application.DoEvents()
                                If fluserCancel2 = True Then
                                    fluserCancel2 = False
                                    Exit Sub ' This escape is what is used to stop the updating process.
                                End If 'end if for process stop


                                ic2 = FileLength - ic1
                                If ic2 > 264 Then ic2 = 264

                                br.BaseStream.Seek(ic1, SeekOrigin.Begin)
                                ReDim buff(ic2 - 1)

                                buff = br.ReadBytes(ic2)

                                ' Create a new instance of the DESCryptoServiceProvider.
                                Dim DES As New DESCryptoServiceProvider()

                                Dim ms As New MemoryStream()
                                Dim key As Byte()
                                Dim IV As Byte()
                                Dim devserial As String

                                If bCommon Then
                                    devserial = MyMillCom.DeviceSerial
                                    key = System.Text.Encoding.Default.GetBytes(devserial)
                                    IV = System.Text.Encoding.Default.GetBytes("<DES_IV>")
                                Else
                                    devserial = "<DESKEY>"
                                    key = System.Text.Encoding.Default.GetBytes(devserial)
                                    IV = System.Text.Encoding.Default.GetBytes("<DES_IV>")
                                End If

                                Dim ds As New CryptoStream(ms, DES.CreateDecryptor(key, IV), CryptoStreamMode.Write)

                                ' Write the byte array to the crypto stream and flush it.
                                ds.Write(buff, 0, buff.Length)
                                ds.FlushFinalBlock()

                                ' Read the memory stream and convert it back into byte array.
                                ds.Close()
                                buff = ms.ToArray()
                                ' Close the memory stream.
                                ms.Close()

                                Wait_Device_Ready()
                                If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(buff)) = False Then
                                    Exit Sub
                                End If
                                crir2 += ic2
                                ic1 += ic2
                                UpdateProgress2(CInt(System.Math.Abs(crir2 / 67584) * 100), True)
                                UpdateProgress1(CInt(System.Math.Abs(ic1 / FileLength) * 100), True)

                            End While
                        End If
                        ' Moves to the next record, and crir2 starts again from zero for it.
                        ir2 += 1
                        crir2 = 0
                        ' After a record placed at DeviceSDBankBeg, ipeakon is set one below
                        ' DevicePBankBeg. The For step then resumes regular placement exactly at
                        ' DevicePBankBeg.
                        If bPeakOn Then bPeakOn = False : ipeakon = CInt(MyMillCom.DevicePBankBeg - 1)

                    End If

                Next
                Wait_Device_Ready()

                ' Set_Flash_Bootcold is sent only when common.Basic.Good_Firmware accepts the
                ' device revision against "0511".
                If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0511") Then
                    MyMillCom.Set_Flash_Bootcold(True)
                End If

                ' On an error, the normal-mode and refresh steps are skipped, and StopProgress
                ' reports ErrorString.
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.Reset_Seasn_Select()
                Else
                    Exit Sub
                End If
                ' Returns the device to normal operation, then rereads its configuration, so both
                ' the device object and the suite show the new library.
                Call Put_Unit_in_Normal_Mode()
                Call MyMillCom.Set_All_Device_Conf_and_Info(False)
                Call MyMillSuite.ReSet_Device_Info()
                ' Putting the file name in strTask makes the completion message name the library
                ' that was loaded.
                strTask = "Update Library (" & FileName & ")"
                ClearStatus()
            Else
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If

        Catch ex As Exception
            ' Exceptions from file I/O, decryption or device calls go to the shared handler. The
            ' worker is stopped so the form leaves its busy state.
            Exception_Handler(ex)
            Stop_BackWorker()
        Finally
            ' Runs on every exit, including the validation Exit Subs and cancels, so the file is
            ' released and StopProgress always posts a final status.
            If Not fs Is Nothing Then fs.Close()
            If Not br Is Nothing Then br.Close()
            Stop_BackWorker()
        End Try

        Exit Sub
    End Sub

    ''' <summary>
    ''' Manual path. The file comes from a dialog, and the worker starts only after the user
    ''' confirms, so cancelling the dialog or the prompt leaves the status bar unchanged.
    ''' </summary>
    Private Sub CMDPMCUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDPMCUpdate.Click
        Dim FilePath As String

        If Check_for_Device() = False Then Exit Sub

        FilePath = Get_Library_File()
        If FilePath = "" Then Exit Sub

        strTask = "Manually Update Library"
        If Confirm_User_Task(strTask, FilePath) = True Then
            Start_BackWorker()
            UpdateMainStatus("Updating library...")
            If FilePath <> "" Then
                Load_Library(FilePath)
            Else
                fluserStartCancel = True
                Stop_BackWorker()
            End If
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Shows an open dialog limited to the library extensions. It returns the chosen path, or "" on
    ''' cancel or error, so callers only need to test for "".
    ''' </summary>
    Private Function Get_Library_File() As String
        Try
            OpenFileDialog1.Filter = "TALDAREN Library Files (*.sfi;*.sui;*.cfi;*.cui;" & _
                                     "*.sfn;*.sun;*.cfn;*.cun;" & _
                                     "*.sfd;*.cfd;*.sfe;*.cfe;" & _
                                     "*.sfs;*.cfs;*.sft;*.cft;" & _
                                     "*.sfb;*.cfb;*.sub;*.cub;" & _
                                     "*.sfo;*.suo;*.cfo;*.cuo;" & _
                                     "*.sfp;*.sup;*.cfp;*.cup)|" & _
                                         "*.sfi;*.sui;*.cfi;*.cui;" & _
                                         "*.sfn;*.sun;*.cfn;*.cun;" & _
                                         "*.sfd;*.cfd;*.sfe;*.cfe;" & _
                                         "*.sfs;*.cfs;*.sft;*.cft;" & _
                                         "*.sfb;*.cfb;*.sub;*.cub;" & _
                                         "*.sfo;*.suo;*.cfo;*.cuo;" & _
                                         "*.sfp;*.sup;*.cfp;*.cup"

            ' The dialog opens in the Library folder under the global root directory, which is
            ' created if missing. The automatic search uses the start-up path instead.
            OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Library\"
            OpenFileDialog1.FileName = ""
            If Not System.IO.Directory.Exists(OpenFileDialog1.InitialDirectory) Then
                System.IO.Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            End If
            OpenFileDialog1.RestoreDirectory = True
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Saves the folder of the chosen file in the user settings straight away, so it is
                ' kept even if loading later fails.
                My.Settings.LibDir = ExtractPath(OpenFileDialog1.FileName)
                My.Settings.Save()
                Return OpenFileDialog1.FileName
            Else
                Return ""
            End If
        Catch ex1 As IOException
            MessageBox.Show(ex1.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        End Try

    End Function

#End Region

    ''' <summary>
    ''' While the worker is busy, the form never closes on the first attempt. No keeps it open, and
    ''' Yes raises a cancel request and also keeps it open, so the loading loops can stop before the
    ''' user closes again.
    ''' </summary>
    Private Sub UpdateLibrary_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If BackgroundWorker1.IsBusy = True Then
            Dim response As DialogResult = MsgBox("The Program is busy..." & vbCr & "Exiting like this could lead to lost or corrupt " & _
                                                  "data and is not recommended!" & vbCrLf & vbCrLf & _
                                                  "Press Yes to cancel current operation" & vbCrLf & vbCrLf & "Press No to continue" & vbCrLf & vbCrLf, _
                                                  MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
            If response = vbNo Then
                e.Cancel = True
                Exit Sub
            ElseIf response = vbYes Then
                ' fluserCancel makes the worker show its own confirmation. Only after that
                ' confirmation does fluserCancel2 stop the load.
                fluserCancel = True
                e.Cancel = True
                Exit Sub
            End If
        End If

        StatusAll.Text = "Canceling All"

        ' DoEvents lets the RunWorkerCompleted event, which is raised on this UI thread, run while
        ' the loop waits for the worker to finish.
        If BackgroundWorker1.IsBusy = True Then
            Stop_BackWorker()
            While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            End While
        End If

        ' Clears any error left on the shared device object, so the next form that uses it does
        ' not start in an error state.
        MyMillCom.ErrorFlag = False
    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            Help.ShowHelp(Me, Application.StartupPath & MyGlobals.HelpFilePath, HelpNavigator.TopicId, "920")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        My.Forms.AboutUL.ShowDialog()
    End Sub

    Private Sub UpdateLibrary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Carries over the previous settings once, then clears the flag so later loads do not
        ' upgrade again.
        If My.Settings.CallSettingsUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
        Try
            MyGlobals.Move_Files("Library")
        Catch ex As Exception

        End Try
    End Sub

End Class
