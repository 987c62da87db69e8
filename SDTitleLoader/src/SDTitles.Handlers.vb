' Manages six lists of SD card titles. Each list is a table in dsSDCards, and one list at a time
' is shown in ListView1. Every add, edit, delete or import is copied from the list view back into
' its table and written at once to a hidden XML file. The separate dsSDFile dataset carries a
' single list to and from .sdt files and is also used to print. Device work (reading or setting
' which list is active) runs on the UI thread between Start_BackWorker and Stop_BackWorker; the
' worker only waits for a cancel, and its completion calls StopProgress to report the result and
' re-enable the form. UI helpers move themselves onto the UI thread with Invoke, and they share
' strTask, the cancel flags and MainStatus.
Option Strict Off
Option Explicit On
Imports common.Basic
Imports Globals
Partial Public Class SDTitles
    Inherits System.Windows.Forms.Form


    '********************************************************************************************
    '
    '      Description:  SD CARD TITLES PROGRAM-RELATED CODE
    '      Created: 02/2008
    '
    '********************************************************************************************

    Public Sub Save_User_Preferences()
        ' A minimized window is restored before its state is stored, so the next start never opens
        ' minimized.
        If WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        My.Settings.MainWindowState = WindowState
        ' The size is skipped while maximized, so the stored height and width stay those of the
        ' normal window.
        If WindowState <> FormWindowState.Maximized Then
            My.Settings.Height = Height
            My.Settings.Width = Width
        End If
        ' The widths of the three list columns are kept so the layout is the same on the next
        ' start.
        My.Settings.L1Sel = ListView1.Columns(0).Width
        My.Settings.L1Title1 = ListView1.Columns(1).Width
        My.Settings.L1Title2 = ListView1.Columns(2).Width
        ' Saving here also persists any other setting changed during the session, such as PrevFile
        ' from Save As.
        My.Settings.Save()
    End Sub
    Private Sub SDTitles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While a device task runs, the user chooses between going on with the task and asking to
        ' cancel it; either answer keeps the form open for now.
        If BackgroundWorker1.IsBusy Then
            Dim mesgbox As DialogResult = MsgBox("The Program is busy..." & vbCr & _
                "Exiting like this could lead to lost or corrupt data and is not recommended!" _
                & vbCrLf & vbCrLf & "Press Yes to cancel current operation" & vbCrLf _
                & vbCrLf & "Press No to continue" & vbCrLf & vbCrLf, MsgBoxStyle.Exclamation Or _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If mesgbox = Windows.Forms.DialogResult.No Then ' 7
                e.Cancel = True
                Exit Sub
            ElseIf mesgbox = Windows.Forms.DialogResult.Yes Then ' 6
                ' Setting fluserCancel ends the wait loop in BackgroundWorker1_DoWork, which then
                ' asks for confirmation on its own.
                fluserCancel = True
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' The titles database and preferences are written before any remaining worker is stopped,
        ' so they are saved even if stopping takes a while.
        Save_DataBase_to_XML()
        Save_User_Preferences()
        StatusAll.Text = "Canceling All"
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            ' DoEvents keeps pumping messages so the worker can finish and raise its completed
            ' event before the form goes away.
            While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            End While
        End If
        MyMillCom.ErrorFlag = False
    End Sub

    Private Sub Normal_Mode()
        'wait for device mode to change to normal before executing print routine or something else
TryAgain:
        StatusAll.Text = "Waiting for normal mode..."
        ' The loop keeps asking the unit for normal mode and re-reading its status until the mode
        ' reads "Normal" or the error flag is set; DoEvents keeps the window responsive meanwhile.
        While MyMillCom.DeviceMode <> "Normal" And MyMillCom.ErrorFlag = False
            My.Application.DoEvents()
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        End While
        ' After a one second pause the mode is read again, and if the device has gone back to
        ' "Slave" with no error the wait starts over.
        System.Threading.Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" And MyMillCom.ErrorFlag = False Then
            GoTo TryAgain
        End If
    End Sub
    Private Sub SDTitles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CallSettingsUpgrade is true only until the first run, so settings from an earlier
        ' install are brought forward just once.
        If My.Settings.CallSettingsUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If

        Try
            ' A failure to move files is ignored so the form still loads.
            MyGlobals.Move_Files("SDTitles")
        Catch ex As Exception
        End Try
        Load_User_Preferences()
        ' Index i in ButtonsArray is the button for list i, which Show_Active_List and Print_List
        ' depend on; RadioButtons(i) stands for device list number i + 1.
        ButtonsArray(0) = Button2
        ButtonsArray(1) = Button3
        ButtonsArray(2) = Button4
        ButtonsArray(3) = Button5
        ButtonsArray(4) = Button6
        ButtonsArray(5) = Button7
        RadioButtons(0) = RadioButton1
        RadioButtons(1) = RadioButton2
        RadioButtons(2) = RadioButton3
        RadioButtons(3) = RadioButton4
        RadioButtons(4) = RadioButton5
        RadioButtons(5) = RadioButton6
        RadioButton1.Checked = True
        RadioButton1.TabStop = False
        Button2.Select()

        ' The hidden file must be loaded before the first list is shown, or the view would start
        ' empty.
        ActiveList = 0
        Load_Hidden_XML_File()
        Show_Active_List(ActiveList)
    End Sub
    Public Sub Start_BackWorker()
        Try
            ' Disable_All clears the error and cancel flags first, so a previous cancel cannot end
            ' the new run at once.
            Disable_All()
            BackgroundWorker1.RunWorkerAsync()  'Starts the task.
        Catch ex As System.Exception
        End Try
    End Sub
    Public Sub Stop_BackWorker()
        BackgroundWorker1.CancelAsync()   'Send a cancellation to stop the thread.
    End Sub
    ''' <summary>
    ''' The worker does no device work; it only waits for Stop_BackWorker's cancellation or a user
    ''' cancel, which makes its completion the signal that a task has ended.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
WaitLoop:
        Do While Not BackgroundWorker1.CancellationPending And Not fluserCancel
            System.Threading.Thread.Sleep(50)  'some sort of work to be done here
        Loop
        ' A "Yes" answer leaves fluserCancel set, so StopProgress reports the task as canceled.
        If fluserCancel Then
            Dim mesgbox As Integer = 0
            ' Style 68 is YesNo (4) plus Information (64); a result of 7 is No, which clears the flag
            ' and goes back to waiting.
            mesgbox = MsgBox("Are you sure you want to cancel..." & strTask, 68, "Management Suite")
            If mesgbox = MsgBoxResult.No Then 'Return vbNo
                fluserCancel = False
                GoTo WaitLoop  'This prevents user from stopping process
            End If
            fluserCancel2 = True ' this is a variable i use to know whether the user canceled the process
        End If
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' RunWorkerCompleted is what turns the end of any task into a status message and a
        ' re-enabled form.
        StopProgress()
    End Sub

    Private Sub UpdateProgress(ByVal progress As Integer)
        ' Called from another thread, the method runs itself again on the UI thread through
        ' Invoke; only the device mode and status are displayed.
        If Me.InvokeRequired Then
            Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Me.Invoke(d, New Object() {progress})
        Else
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        End If
    End Sub
    Private Sub StopProgress()
        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else
            MainStatus = ""
            ' The checks run in a fixed order: a device error wins over a declined start, which
            ' wins over a user cancel, and anything else counts as completed. Each flag that is
            ' reported is cleared here.
            If MyMillCom.ErrorFlag Then
                MyMillCom.ErrorFlag = False
                StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Then
                fluserStartCancel = False
                StatusAll.Text = "Ready"
            ElseIf fluserCancel Then
                fluserCancel = False
                StatusAll.Text = "Ready..." & strTask & " canceled!"
            Else
                StatusAll.Text = "Ready..." & strTask & " completed!"
            End If
            ' strTask is cleared so the next task's status does not carry the old name.
            strTask = ""
            Enable_All()
        End If
    End Sub
    Private Sub Disable_All()
        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d)
        Else
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            StatusMode.Visible = True
            UpdateMainStatus("Busy...")
        End If
    End Sub
    Private Sub Enable_All()
        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d)
        Else
            StatusMode.Visible = False
            ' The progress bar is hidden and reset to 0, and the wait cursor set by
            ' Confirm_User_Task goes back to the arrow.
            UpdateProgress1(0, False)
            Cursor = Cursors.Arrow
        End If
    End Sub
    Private Function Confirm_User_Task(ByVal task As String) As Boolean
        'Prompt the user for a start task
        Dim mesgbox As Integer = 0
        ' The flag is cleared up front so a cancel from an earlier prompt cannot leak into this
        ' one.
        fluserStartCancel = False
        ' Style 65 is OKCancel (1) plus Information (64); a result of 1 is OK. The wait cursor set
        ' here is cleared by Enable_All.
        mesgbox = MsgBox("Confirm: " & task, 65, "Management Suite")
        If mesgbox = MsgBoxResult.Ok Then 'Return vbOK
            Cursor = Cursors.WaitCursor
            Return True
        Else
            fluserStartCancel = True
            Return False
        End If
    End Function
    ''' <summary>
    ''' Both revisions are read as four characters: two for the major number and two for the minor.
    ''' A string shorter than four characters makes Substring throw.
    ''' </summary>
    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim intFilRevMajor As Integer
        Dim intFilRevMinor As Integer
        Dim intGoodFRMajor As Integer
        Dim intGoodFRMinor As Integer


        intFilRevMajor = Val(RevofFile.Substring(0, 2).Trim)
        intFilRevMinor = Val(RevofFile.Substring(2, 2).Trim)
        intGoodFRMajor = Val(GOODFIRMREV.Substring(0, 2).Trim)
        intGoodFRMinor = Val(GOODFIRMREV.Substring(2, 2).Trim)
        ' And binds tighter than Or, so the result is true if both parts are at least the
        ' reference or the major is strictly higher. For example, file "0305" against "0210" gives
        ' 3 >= 2 but 5 < 10, and the strictly higher major (3 > 2) returns True.
        If intFilRevMajor >= intGoodFRMajor And intFilRevMinor >= intGoodFRMinor Or (intFilRevMajor > intGoodFRMajor) Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function Check_for_Device() As Boolean
        ' A handle of 0 means no device was opened.
        If MyMillCom.DeviceHandle = 0 Then
            Windows.Forms.MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If
        ' A model string whose second character is "1" is rejected before any device call is made.
        If MyMillCom.DeviceModel.Substring(1, 1) = "1" Then 'This means It's a titles only device
            Windows.Forms.MessageBox.Show("Sorry, but your device is not compatible with this program.  Please contact GarviVio Systems for an upgrade.", _
            "Device not compatible...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Only after the handle and model checks pass is the unit asked whether it is ready.
        If MyMillCom.Check_Device_Ready() = False Then
            Return False
        End If
        Return True
    End Function
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        'Update the status text box.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else
            ' MainStatus becomes the fixed prefix that UpdateStatus puts before every later
            ' message; calling UpdateStatus with "" shows the prefix on its own.
            MainStatus = maintxt
            UpdateStatus("")
        End If
    End Sub
    Private Sub UpdateStatus(ByVal statustxt As String)
        'Update the status text box.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else
            ' The text is the prefix plus the message, e.g. MainStatus "Busy..." and "Block 3"
            ' show "Busy...Block 3".
            StatusAll.Text = MainStatus & statustxt
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            StatusStrip1.Refresh()
            'Repaint the status strip so that changes are immediately available to the user
        End If
    End Sub
    Private Sub ClearStatus()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf ClearStatus)
            Me.Invoke(d)
        Else
            StatusMode.Text = ""
        End If
    End Sub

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
            ' Value must lie between the bar's Minimum and Maximum, or the ProgressBar throws.
            ProgressBar1.Value = progress
        End If
    End Sub

    ''' <summary>
    ''' Each of the six buttons shows the list whose index matches its place in ButtonsArray.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Show_Active_List(0)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Show_Active_List(1)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Show_Active_List(2)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Show_Active_List(3)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Show_Active_List(4)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Show_Active_List(5)
    End Sub
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ' Every radio button is unchecked and then the clicked one is checked, so exactly one of
        ' the six stays checked.
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton1.Checked = True
    End Sub
    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton2.Checked = True
    End Sub
    Private Sub RadioButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton3.Checked = True
    End Sub
    Private Sub RadioButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton4.Checked = True
    End Sub
    Private Sub RadioButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton5.Checked = True
    End Sub
    Private Sub RadioButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        Dim i As Integer
        For i = 0 To RadioButtons.Length - 1
            RadioButtons(i).Checked = False
        Next
        RadioButton6.Checked = True
    End Sub
    Private Sub Load_Hidden_XML_File()
        Try
            ' A missing file leaves dsSDCards as it is; any read error is ignored so the form
            ' still opens.
            If System.IO.File.Exists(FullPath) Then
                Dim settings As New System.Xml.XmlReaderSettings()
                ' DTDs are refused and no external resource is resolved while the file is parsed.
                settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                settings.XmlResolver = Nothing
                Using fs As New IO.FileStream(FullPath, IO.FileMode.Open, IO.FileAccess.Read)
                    Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(fs, settings)
                        dsSDCards.ReadXml(reader)
                    End Using
                End Using
                ' AcceptChanges marks the loaded rows as unchanged rather than newly added.
                dsSDCards.AcceptChanges()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The hidden file is kept ReadOnly and Hidden, so its attributes are reset to Normal first;
    ''' deleting a read-only file fails, which would leave the old data
    ''' on disk.
    ''' </summary>
    Private Sub Save_DataBase_to_XML()
        Try
            ' All pending edits are accepted so the written XML holds plain current rows.
            dsSDCards.AcceptChanges()
            ' The data is written to a temporary file first; the old file is replaced only after
            ' that write succeeds.
            dsSDCards.WriteXml(FullPath & ".tmp")
            If System.IO.File.Exists(FullPath) Then
                IO.File.SetAttributes(FullPath, IO.FileAttributes.Normal)
                IO.File.Delete(FullPath)
            End If
            IO.File.Move(FullPath & ".tmp", FullPath)
            ' The file is made read-only and hidden again after each save; if any step fails, the
            ' error is shown and a .tmp file may be left for the next save to overwrite.
            IO.File.SetAttributes(FullPath, IO.FileAttributes.ReadOnly Or IO.FileAttributes.Hidden)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    ''' <summary>
    ''' The whole table for the given list is replaced by the list view's rows in their current
    ''' displayed order. Each item needs at least three subitems.
    ''' </summary>
    Private Sub Save_List_to_DataBase(ByVal list As Integer)
        'Write the list view to the Dataset
        dsSDCards.Tables(list).Rows.Clear()
        Dim dRow As DataRow
        'Walk through all the items and subitems in the titles list
        For Each Itm As ListViewItem In ListView1.Items
            dRow = dsSDCards.Tables(list).NewRow()
            dRow("Selection") = Itm.SubItems(0).Text
            dRow("TitleLineTop") = Itm.SubItems(1).Text
            dRow("TitleLineBot") = Itm.SubItems(2).Text
            dsSDCards.Tables(list).Rows.Add(dRow)
        Next
        dsSDCards.AcceptChanges()
    End Sub

    Private Sub CMDAddTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDAddTitle.Click

        ' The 500-title limit is checked before any input is validated.
        If ListView1.Items.Count = 500 Then
            MessageBox.Show("Your titles list contains the max allowed titles (500).  " & _
                            "Please delete one before adding a new title.")
            Exit Sub
        End If
        If TextBox1.Text.Length > 0 Then
            Dim tsel As Integer
            ' Text that is not a whole number is treated as out of range. An empty box adds nothing
            ' and shows no message.
            If Not Integer.TryParse(TextBox1.Text, tsel) Then tsel = -1
            ' For example, "6500" or "59" is refused, while "6000" through "6499" pass.
            If tsel < 6000 Or tsel > 6499 Then
                MessageBox.Show("Sel# must be a number from 6000-6499")
                Exit Sub
            End If
            If TextBox2.Text = "" Then
                MessageBox.Show("Something must be entered for Title Text Top Line")
                Exit Sub
            End If
            ' Only the top line gets its first letter capitalized; the bottom line is stored as
            ' typed and may be empty.
            TextBox2.Text = First_Char_ToUpper(TextBox2.Text)
            Add_Title(ActiveList)
            ' LVCount has to be refreshed here because Add_Title does not update it.
            LVCount.Text = ListView1.Items.Count
        End If
    End Sub
    ''' <summary>
    ''' Only the first character is upper-cased and the rest is copied as is, e.g. "hello world"
    ''' becomes "Hello world"; an empty string comes back unchanged.
    ''' </summary>
    Private Function First_Char_ToUpper(ByVal tstr As String) As String
        Dim tlet As Char
        Dim tmpstr As String = String.Empty
        tmpstr = tstr
        If tmpstr <> String.Empty Then
            Dim i As Integer
            For i = 0 To tmpstr.Length - 1
                If i = 0 Then
                    tlet = Char.ToUpper(tmpstr(0))
                    tstr = tlet.ToString
                Else
                    tstr += tmpstr(i)
                End If
            Next
        End If
        Return tstr
    End Function
    Private Sub Add_Title(ByVal list As Integer)
        Dim lvItem As ListViewItem = New ListViewItem(New String() {TextBox1.Text, TextBox2.Text, TextBox3.Text})
        ListView1.Items.Add(lvItem)
        'sort the list
        ListView1.ListViewItemSorter = New ListViewItemComparer(1)
        ' The new title is written to the dataset and then to disk right away, so it is not lost
        ' if the program ends.
        Save_List_to_DataBase(list)
        Save_DataBase_to_XML() 'Save database to XML file
    End Sub

    ''' <summary>
    ''' Changes the active list, gives its button a thicker border (2 instead of 1) and refills the
    ''' view from that list's table.
    ''' </summary>
    Private Sub Show_Active_List(ByVal list As Integer)
        Dim mystr(3) As String
        ActiveList = list
        Dim i As Integer
        For i = 0 To ButtonsArray.Length - 1
            ButtonsArray(i).FlatAppearance.BorderSize = 1
        Next
        ButtonsArray(list).FlatAppearance.BorderSize = 2
        ListView1.Items.Clear()
        ' Columns 0, 1 and 2 of each row become Sel#, the top line and the bottom line.
        For i = 0 To dsSDCards.Tables(list).Rows.Count - 1
            mystr(0) = dsSDCards.Tables(list).Rows(i)(0)
            mystr(1) = dsSDCards.Tables(list).Rows(i)(1)
            mystr(2) = dsSDCards.Tables(list).Rows(i)(2)
            Dim lvItem As ListViewItem = New ListViewItem(mystr)
            ListView1.Items.Add(lvItem)
        Next
        LVCount.Text = ListView1.Items.Count
    End Sub


    Private Sub ListView1_SubItemClicked(ByVal sender As Object, ByVal e As ListViewEx.SubItemEventArgs) Handles ListView1.SubItemClicked
        ' Column 0 is Sel#: the editor takes up to 4 characters, and fl_sel turns on the
        ' digits-only key filter. The title columns allow up to 20 characters.
        If e.SubItem = 0 Then
            fl_sel = True
            TextBox4.MaxLength = 4
        Else
            fl_sel = False
            TextBox4.MaxLength = 20
        End If
        ' TextBox4 is the single editor shared by all columns; it is handed to the list view for
        ' the clicked cell.
        Me.ListView1.StartEditing(Me.TextBox4, e.Item, e.SubItem)
    End Sub
    Private Sub ListView1_SubItemBeginEditing(ByVal sender As Object, ByVal e As ListViewEx.SubItemEventArgs) Handles ListView1.SubItemBeginEditing
        ' The cell's text before editing is kept so that a rejected edit can put it back.
        txtboxstr = e.Item.SubItems(e.SubItem).Text
    End Sub
    Private Sub ListView1_SubItemEndEditing(ByVal sender As System.Object, ByVal e As ListViewEx.SubItemEndEditingEventArgs) Handles ListView1.SubItemEndEditing
        ' A Sel# that is empty or outside 6000 to 6499 restores the saved text, e.g. editing
        ' "6010" to "7000" shows "6010" again.
        If e.SubItem = 0 Then
            If TextBox4.Text.Length > 0 Then
                Dim tsel As Integer
                ' A selection outside 6000 to 6499, or an empty one, restores the old text.
                ' Non-numeric text is treated as out of range.
                If Not Integer.TryParse(TextBox4.Text, tsel) Then tsel = -1
                If tsel < 6000 Or tsel > 6499 Then
                    e.DisplayText = txtboxstr
                    Exit Sub
                End If
            Else
                e.DisplayText = txtboxstr
                Exit Sub
            End If

        End If
        ' The top line may not be emptied; a valid edit gets a capitalized first letter. The
        ' bottom line, column 2, accepts any text.
        If e.SubItem = 1 Then
            If TextBox4.Text = "" Then
                e.DisplayText = txtboxstr
                Exit Sub
            Else
                e.DisplayText = First_Char_ToUpper(e.DisplayText)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Edits are only sorted and written to the table and the hidden file when the list view loses
    ''' focus.
    ''' </summary>
    Private Sub ListView1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.LostFocus
        'sort the list
        ListView1.ListViewItemSorter = New ListViewItemComparer(1)
        Save_List_to_DataBase(ActiveList)
        Save_DataBase_to_XML() 'Save database to XML file
    End Sub

    '****************************************************************************************** Menu event handlers
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenFileDialog1.Filter = "TALDAREN Title Files (*.sdt)|*.sdt"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\SDTitles\"
            OpenFileDialog1.FileName = ""
            ' The titles folder is created if it is missing so the dialog can open there.
            If IO.Directory.Exists(OpenFileDialog1.InitialDirectory) = False Then IO.Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            OpenFileDialog1.RestoreDirectory = True
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Only files ending in .sdt, in any letter case, are opened; the count is
                ' refreshed either way.
                If ExtractExtension(OpenFileDialog1.FileName).ToLower = ".sdt" Then File_Open(OpenFileDialog1.FileName)
                LVCount.Text = ListView1.Items.Count
            End If
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    Private Sub File_Open(ByVal path As String)
        Try
            If System.IO.File.Exists(path) Then
                ' Table 0 is emptied first so rows from a previously opened file do not mix with
                ' the new ones.
                dsSDFile.Tables(0).Rows.Clear()
                Dim settings As New System.Xml.XmlReaderSettings()
                settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                settings.XmlResolver = Nothing
                Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
                    Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(fs, settings)
                        dsSDFile.ReadXml(reader)
                    End Using
                End Using
                dsSDFile.AcceptChanges()
                ' The file's titles replace the active list in the view, its table and the hidden
                ' file, in that order.
                Show_List() 'Show the titles list
                Save_List_to_DataBase(ActiveList) 'Save list to database
                Save_DataBase_to_XML()
            End If
        Catch ex As Exception
            ' Errors go back to the menu handler, which shows them.
            Throw
        End Try
    End Sub
    Private Sub Show_List()
        Dim mystr(3) As String
        ListView1.Items.Clear()
        ' Fills the view from the file dataset instead of dsSDCards; callers update LVCount
        ' themselves.
        For i As Integer = 0 To dsSDFile.Tables(0).Rows.Count - 1
            mystr(0) = dsSDFile.Tables(0).Rows(i)(0)
            mystr(1) = dsSDFile.Tables(0).Rows(i)(1)
            mystr(2) = dsSDFile.Tables(0).Rows(i)(2)
            Dim lvItem As ListViewItem = New ListViewItem(mystr)
            ListView1.Items.Add(lvItem)
        Next
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        Try
            SaveFileDialog1.Filter = "TALDAREN Title Files (*.sdt)|*.sdt"
            SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\SDTitles\"
            ' The suggested name is the last saved file's name, or "Untitled.sdt" if none was
            ' saved.
            If My.Settings.PrevFile = Nothing Or My.Settings.PrevFile = "" Then
                SaveFileDialog1.FileName = "Untitled.sdt"
            Else
                SaveFileDialog1.FileName = ExtractFilename(My.Settings.PrevFile)
            End If
            If IO.Directory.Exists(SaveFileDialog1.InitialDirectory) = False Then IO.Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            SaveFileDialog1.RestoreDirectory = True
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' A missing extension is added, e.g. "cards" becomes "cards.sdt".
                If ExtractExtension(SaveFileDialog1.FileName).ToLower <> ".sdt" Then SaveFileDialog1.FileName = SaveFileDialog1.FileName & ".sdt"
                Save_Titles_to_File(SaveFileDialog1.FileName)
                ' PrevFile is set only after the file was written without error.
                My.Settings.PrevFile = SaveFileDialog1.FileName
            End If
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub Save_Titles_to_File(ByVal path As String)
        ' The view must be copied into dsSDFile before it is written, or the previous file's rows
        ' would be saved.
        Save_ActiveList_to_FileDataBase()
        Save_FileDataBase_to_XML(path)
    End Sub
    Private Sub Save_FileDataBase_to_XML(ByVal path As String)
        Try
            ' The list is written to a temporary file first; any existing file is replaced only
            ' after that write succeeds. Errors go to the caller, which shows them.
            dsSDFile.WriteXml(path & ".tmp")
            ' File.Move fails if the target exists, so an existing file is deleted before the
            ' temporary one is renamed.
            If System.IO.File.Exists(path) Then System.IO.File.Delete(path)
            System.IO.File.Move(path & ".tmp", path)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Like Save_List_to_DataBase, but the rows go into the single table of dsSDFile used for .sdt
    ''' files.
    ''' </summary>
    Private Sub Save_ActiveList_to_FileDataBase()
        'Write the list view to the filedatabase
        dsSDFile.Tables(0).Rows.Clear()
        Dim dRow As DataRow
        'Walk through all the items and subitems in the titles list
        For Each Itm As ListViewItem In ListView1.Items
            dRow = dsSDFile.Tables(0).NewRow()
            dRow("Selection") = Itm.SubItems(0).Text
            dRow("TitleLineTop") = Itm.SubItems(1).Text
            dRow("TitleLineBot") = Itm.SubItems(2).Text
            dsSDFile.Tables(0).Rows.Add(dRow)
        Next
        dsSDFile.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Close raises FormClosing, which saves the data and may keep the window open while a task
    ''' runs.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit this application
        Close()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click

        ' After the selected titles are removed, the active list's table and the hidden file are
        ' rewritten.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        For Each Itm As ListViewItem In ListView1.SelectedItems
            Itm.Remove()
        Next
        Save_List_to_DataBase(ActiveList)
        Save_DataBase_to_XML()
        LVCount.Text = ListView1.Items.Count
    End Sub

    ''' <summary>
    ''' The active list is emptied and saved with no prompt.
    ''' </summary>
    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles DeleteAllToolStripMenuItem.Click
        ListView1.Items.Clear()
        Save_List_to_DataBase(ActiveList)
        Save_DataBase_to_XML()
        LVCount.Text = ListView1.Items.Count
    End Sub

    Private Sub GetAndCheckActiveSDTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles GetAndCheckActiveSDTitlesToolStripMenuItem.Click
        ' The device is checked first, and strTask is set before the prompt so the prompt and
        ' StopProgress both show the task name.
        If Check_for_Device() = False Then Exit Sub
        strTask = "Get Active SD Titles List"
        If Confirm_User_Task(strTask) = True Then Get_Active_SDTitles()
    End Sub

    Private Sub MakedCheckedSDTitlesActiveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles MakedCheckedSDTitlesActiveToolStripMenuItem.Click
        If Check_for_Device() = False Then Exit Sub
        strTask = "Make Checked SD Titles List Active"
        If Confirm_User_Task(strTask) = True Then Set_Active_SDTitles()
    End Sub

    ''' <summary>
    ''' The unit keeps the number (1-6) of its active list in one byte at bank 255, index 32644.
    ''' Get checks that list's radio button; any other value checks none anew.
    ''' </summary>
    Private Sub Get_Active_SDTitles()
        Start_BackWorker()
        ' AndAlso stops at the first failing step, so no block is read unless slave mode, bank and
        ' index all succeed. Normal_Mode runs in every case.
        If MyMillCom.Put_Unit_in_Slave_Mode(False, True) AndAlso MyMillCom.Set_Flash_Bank(255) AndAlso MyMillCom.Set_Flash_Bank_Index(32644) Then
            Dim spage As String = MyMillCom.Read_Block_from_Device(1)
            If spage <> "" Then
                Dim sdbyte() As Byte = System.Text.Encoding.Default.GetBytes(spage)
                ' For example, a byte of 3 checks RadioButtons(2), RadioButton3, and unchecks the
                ' other five.
                If sdbyte(0) > 0 And sdbyte(0) < 7 Then
                    For i As Integer = 0 To RadioButtons.Length - 1
                        RadioButtons(i).Checked = (i = sdbyte(0) - 1)
                    Next
                End If
            End If
        End If
        Normal_Mode()
        ' Stopping the worker leads to RunWorkerCompleted and so to StopProgress, which reports
        ' the result and re-enables the form.
        Stop_BackWorker()
    End Sub

    Private Sub Set_Active_SDTitles()
        Start_BackWorker()
        ' The checked radio button's index becomes the device list number: RadioButton4 has index
        ' 3, so Chr(4) is written. With none checked, FindIndex gives -1 and Chr(0) is written.
        Dim list As Integer = Array.FindIndex(RadioButtons, Function(r) r.Checked)
        If MyMillCom.Put_Unit_in_Slave_Mode(False, True) AndAlso MyMillCom.Set_Flash_Bank(255) AndAlso MyMillCom.Set_Flash_Bank_Index(32644) Then
            MyMillCom.Write_Block_to_Device(Chr(list + 1))
        End If
        Normal_Mode()
        Stop_BackWorker()
    End Sub

    Private Sub PrinterSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles PrinterSettingsToolStripMenuItem.Click
        ' The page setup dialog edits the shared PrintSettings; the result is kept only when the
        ' user presses OK.
        PageSetupDialog1.PageSettings = PrintSettings.DefaultPageSettings
        PageSetupDialog1.PrinterSettings = PrintSettings
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then PrintSettings = PageSetupDialog1.PrinterSettings
    End Sub

    ''' <summary>
    ''' Both preview menu items share this handler; the sender tells Print_List which card to use.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click, PreviewPlaylistToolStripMenuItem.Click
        Print_List(False, sender)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click, PrintPlaylitsToolStripMenuItem.Click
        ' The chosen printer is kept in PrintSettings for later print and preview runs.
        PrintDialog1.PrinterSettings = PrintSettings
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintSettings = PrintDialog1.PrinterSettings
            Print_List(True, sender)
        End If
    End Sub

    ''' <summary>
    ''' Prints an SD card's list, or shows its print preview: from a card button's menu the card
    ''' clicked, else the active card.
    ''' </summary>
    Private Sub Print_List(ByVal print As Boolean, ByVal sender As Object)
        Try
            Dim list As Integer = ActiveList
            Dim lv As ListView = ListView1
            ' From the context menu, the list is the index of the card button the menu was opened
            ' on.
            If CType(sender, ToolStripItem).Owner Is ContextMenuStrip2 Then list = Array.IndexOf(ButtonsArray, ContextMenuStrip2.SourceControl)
            If list <> ActiveList Then
                ' For a list that is not on screen, a detached ListView with the same columns is
                ' built from that list's table.
                lv = New ListView
                For Each col As ColumnHeader In ListView1.Columns
                    lv.Columns.Add(col.Text, col.Width)
                Next
                For Each row As DataRow In dsSDCards.Tables(list).Rows
                    lv.Items.Add(New ListViewItem(New String() {row(0), row(1), row(2)}))
                Next
            End If
            ' The title numbers cards from 1, e.g. list index 2 prints as "SD Card 3".
            Dim MyPrint As New PrintList.PrintList(lv, PrintSettings, "SD Titles - SD Card " & (list + 1))
            If print Then MyPrint.Print() Else MyPrint.PrintPreview()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox4.KeyPress
        ' Sel# takes digits only (TextBox4 while it edits the Sel# column).
        TT1.Destroy()
        ' While TextBox4 edits a title column, any key is allowed.
        If sender Is TextBox4 And Not fl_sel Then Exit Sub
        ' Digits, Backspace (8) and Enter (13) pass; any other character is blanked and a tip is
        ' shown.
        If Not Char.IsNumber(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 13 Then
            e.KeyChar = ""
            ' No tip appears once the box is full.
            If sender.Text.Length = sender.MaxLength Then Exit Sub
            TT1.Style = CBalloonToolTip.ttStyleEnum.TTBalloon
            TT1.Icon = CBalloonToolTip.ttIconType.TTIconError
            TT1.Title = "Unacceptable Character"
            TT1.TipText = "You can only type a number here."
            TT1.PopupOnDemand = True
            TT1.CreateToolTip(sender.Handle.ToInt32())
            ' The tip is placed roughly under the caret at 6 pixels per character, e.g. caret 3
            ' gives x = 18, just above the box's bottom edge.
            TT1.Show(sender.SelectionStart * 6, sender.Height - 5, sender.Handle.ToInt32())
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus, TextBox1.Move, TextBox4.LostFocus, TextBox4.Move, Me.Move
        ' The tip is removed when a box loses focus or anything moves, so it never stays at a
        ' stale position.
        TT1.Destroy()
    End Sub

    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter, TextBox2.Enter, TextBox3.Enter
        TT1.Destroy()
        ' All text is selected on entry so typing replaces the old value.
        sender.SelectAll()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' The About box is modal and blocks this window until it is closed.
        About.ShowDialog()
    End Sub

End Class
