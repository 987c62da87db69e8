' Runs a BackgroundWorker that does no work of its own: it only waits until it is cancelled, and
' while it is busy it marks the form as busy. Start_BackWorker locks the menu and split panel and
' shows a wait cursor. RunWorkerCompleted unlocks them and writes the final status, and
' FormClosing asks before closing while the worker runs. Load restores saved layout and fills the
' month, hour, minute and AM/PM combos with display names plus encoded values. Button1 and
' Add_Item_to_List then turn those values into tag strings on each event row. The flags
' fluserCancel, fluserCancel2, flEdit, MainStatus and strTask carry state between these steps.
Imports System.Threading
Imports common.Basic
Imports System.IO
Imports Globals.MyGlobals

Partial Public Class PerMemCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the same signature as UpdateProgress1, so that method can marshal a call to itself onto
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    ''' <summary>
    ''' The flags are reset before the worker starts, so a cancel or error left from a previous run
    ''' does not end or colour this one. RunWorkerCompleted undoes the disabled controls and the
    ''' cursor.
    ''' </summary>
    Public Sub Start_BackWorker()
        ' RunWorkerAsync throws if the worker is already busy; the empty catch makes a second
        ' start do nothing.
        Try
            Me.Cursor = Cursors.WaitCursor
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            fluserCancel2 = False
            MenuStrip1.Enabled = False
            SplitContainer1.Enabled = False
            'Start the asynchronous operation.
            Me.BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Stop_BackWorker()
        'Ask the BackgroundWorker to abort the excecutation
        Me.BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Runs on a pool thread and touches no controls. It finishes only when Stop_BackWorker calls
    ''' CancelAsync or the close dialog sets fluserCancel, so whatever starts it must also stop it.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Polls every 50 ms rather than blocking, so either flag is noticed within about one
        ' interval.
        Do Until (Me.BackgroundWorker1.CancellationPending = True) Or (fluserCancel = True)
            Thread.Sleep(50)
        Loop
        ' A cancel confirmed at closing sets fluserCancel2, which the device loops check and reset.
        If fluserCancel Then fluserCancel2 = True
    End Sub

    ''' <summary>
    ''' Raised on the UI thread. Cancel takes precedence over error, and error over success. Each
    ''' flag that is tested is cleared here, so the next run starts clean.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        MainStatus = ""
        If fluserCancel Then
            fluserCancel = False
            Me.StatusAll.Text = "Ready..." & strTask & " canceled!"
        ElseIf MyMillCom.ErrorFlag Then
            MyMillCom.ErrorFlag = False
            Me.StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
        Else
            Me.StatusAll.Text = "Ready..." & strTask & " completed!"
        End If
        strTask = ""
        ' A value of 0 with enable False hides the bar and resets it for the next operation.
        UpdateProgress1(0, False)
        MenuStrip1.Enabled = True
        SplitContainer1.Enabled = True
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' MainStatus is kept as a prefix. Later UpdateStatus calls append step text to it, for example
    ''' "Writing" &amp; " 3 of 10".
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        MainStatus = maintxt
        UpdateStatus("")
    End Sub

    ''' <summary>
    ''' Refresh paints the strip at once, so text stays current even while a caller loops without
    ''' returning to the message loop.
    ''' </summary>
    Private Sub UpdateStatus(ByVal statustxt As String)
        Me.StatusAll.Text = MainStatus & statustxt
        Me.StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        Me.StatusStrip1.Refresh()
    End Sub

    Private Sub ClearStatus()
        Me.StatusMode.Text = ""
    End Sub

    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        ' When called from a non-UI thread, the call is re-sent through Invoke. The array order
        ' (progress, enable) must match the delegate parameters.
        If InvokeRequired Then

            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Dim a(1) As Object
            a(0) = progress
            a(1) = enable
            Invoke(d, a)

        Else
            If enable = True Then
                Me.ProgressBar1.Visible = True
            Else
                Me.ProgressBar1.Visible = False
            End If
            ' The ProgressBar throws if the value lies outside its Minimum to Maximum range, so
            ' callers must stay within it.
            Me.ProgressBar1.Value = progress
        End If
    End Sub

    ''' <summary>
    ''' The settings must hold at least as many widths as the columns indexed here (five and three).
    ''' MyOptions is created after the layout is applied.
    ''' </summary>
    Public Sub Load_User_Preferences()

        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width

        Me.ListView1.Columns(0).Width = My.Settings.L1Month
        Me.ListView1.Columns(1).Width = My.Settings.L1Day
        Me.ListView1.Columns(2).Width = My.Settings.L1Time
        Me.ListView1.Columns(3).Width = My.Settings.L1Sel
        Me.ListView1.Columns(4).Width = My.Settings.L1Title
        Me.ListView2.Columns(0).Width = My.Settings.L2Sel
        Me.ListView2.Columns(1).Width = My.Settings.L2Title
        Me.ListView2.Columns(2).Width = My.Settings.L2Series
        Me.SplitContainer1.SplitterDistance = My.Settings.S1Dis
        MyOptions = New PMCOptions(Me)
    End Sub

    Public Sub Save_User_Preferences()
        ' A minimized window is stored as Normal, so the next start never opens minimized.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        My.Settings.MainWindowState = Me.WindowState

        ' Size is saved only when the window is not maximized. A maximized session therefore keeps
        ' the last normal size for when the window is restored.
        If Me.WindowState <> FormWindowState.Maximized Then

            My.Settings.Height = Me.Height
            My.Settings.Width = Me.Width

        End If

        My.Settings.L1Month = Me.ListView1.Columns(0).Width
        My.Settings.L1Day = Me.ListView1.Columns(1).Width
        My.Settings.L1Time = Me.ListView1.Columns(2).Width
        My.Settings.L1Sel = Me.ListView1.Columns(3).Width
        My.Settings.L1Title = Me.ListView1.Columns(4).Width
        My.Settings.L2Sel = Me.ListView2.Columns(0).Width
        My.Settings.L2Title = Me.ListView2.Columns(1).Width
        My.Settings.L2Series = Me.ListView2.Columns(2).Width
        My.Settings.S1Dis = Me.SplitContainer1.SplitterDistance
        My.Settings.Save()

    End Sub

    Private Sub PerMemCal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Upgrade runs only while this flag is set, and clearing it means later starts skip the
        ' call.
        If My.Settings.CallSettingsUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
        ' A failure in Move_Files is ignored so that loading continues.
        Try
            Move_Files("Annual")
        Catch ex As Exception

        End Try
        ' These checkboxes start hidden. Add_Item_to_List reads them only in Edit mode, to decide
        ' which fields an edit overwrites.
        Me.CheckBox1.Visible = False
        Me.CheckBox3.Visible = False
        Load_User_Preferences()
        'Create Month Combo Box
        Dim cbItems As ArrayList = New ArrayList()
        cbItems.Add(New CBItem("Jan", "1"))
        cbItems.Add(New CBItem("Feb", "2"))
        cbItems.Add(New CBItem("Mar", "3"))
        cbItems.Add(New CBItem("Apr", "4"))
        cbItems.Add(New CBItem("May", "5"))
        cbItems.Add(New CBItem("Jun", "6"))
        cbItems.Add(New CBItem("Jul", "7"))
        cbItems.Add(New CBItem("Aug", "8"))
        cbItems.Add(New CBItem("Sep", "9"))
        cbItems.Add(New CBItem("Oct", "10"))
        cbItems.Add(New CBItem("Nov", "11"))
        cbItems.Add(New CBItem("Dec", "12"))
        ComboBox1.DataSource = cbItems
        ComboBox1.DisplayMember = "CBName"
        ComboBox1.ValueMember = "CBValue"

        'Create Hour Combo Box
        cbItems = New ArrayList()
        ' The values are hex literal strings. Get_Time_Tag parses them with CLng, so "&H12"
        ' becomes 18 (&H12) and each digit lands in its own nibble.
        cbItems.Add(New CBItem("1", "&H1"))
        cbItems.Add(New CBItem("2", "&H2"))
        cbItems.Add(New CBItem("3", "&H3"))
        cbItems.Add(New CBItem("4", "&H4"))
        cbItems.Add(New CBItem("5", "&H5"))
        cbItems.Add(New CBItem("6", "&H6"))
        cbItems.Add(New CBItem("7", "&H7"))
        cbItems.Add(New CBItem("8", "&H8"))
        cbItems.Add(New CBItem("9", "&H9"))
        cbItems.Add(New CBItem("10", "&H10"))
        cbItems.Add(New CBItem("11", "&H11"))
        cbItems.Add(New CBItem("12", "&H12"))
        ComboBox3.DataSource = cbItems
        ComboBox3.DisplayMember = "CBName"
        ComboBox3.ValueMember = "CBValue"

        'Create Minute Combo Box
        cbItems = New ArrayList()
        ' Each value is one character whose code is the BCD form of the minute; Get_Time_Tag
        ' appends it as is.
        cbItems.Add(New CBItem("00", Chr(&H0).ToString))
        cbItems.Add(New CBItem("15", Chr(&H15).ToString))
        cbItems.Add(New CBItem("30", Chr(&H30).ToString))
        cbItems.Add(New CBItem("45", Chr(&H45).ToString))
        ComboBox4.DataSource = cbItems
        ComboBox4.DisplayMember = "CBName"
        ComboBox4.ValueMember = "CBValue"

        'Create AM/PM Minute Combo Box
        cbItems = New ArrayList()
        cbItems.Add(New CBItem("AM", Chr(&H80).ToString))
        cbItems.Add(New CBItem("PM", Chr(&HA0).ToString))
        ComboBox5.DataSource = cbItems
        ComboBox5.DisplayMember = "CBName"
        ComboBox5.ValueMember = "CBValue"

        ' Defaults are Jan, 12, 00, PM. Setting ComboBox1 also fills the day list through its
        ' SelectedIndexChanged handler.
        ComboBox1.SelectedIndex = 0
        ComboBox3.SelectedIndex = 11
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 1

        cbox1 = Me.ComboBox1
        ' If the remembered file exists it is opened; otherwise a new file is started. Any
        ' exception while opening falls back to File_New, so the form always has a current file.
        Try
            If IO.File.Exists(My.Settings.FilePath) Then
                Dim FileToOpen As String = My.Settings.FilePath
                CurFilePath = ExtractPath(FileToOpen)
                CurFile = ExtractFilename(FileToOpen)
                Me.Text = "Annual Events - " & CurFile
                File_Open(My.Settings.FilePath)
            Else
                File_New()
            End If
        Catch ex As Exception
            File_New()
        End Try
        Set_Title_Lookup()
        cmbTitleTextSet()
        Load_Title_File()
    End Sub

    ''' <summary>
    ''' Closing has three stages. A busy worker can block the close, unsaved changes get a save
    ''' prompt, and only then are the settings saved and the worker stopped.
    ''' </summary>
    Private Sub PerMemCal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim answer As DialogResult
        If BackgroundWorker1.IsBusy Then
            answer = MsgBox("The Program is busy..." & Chr(13) & _
            "Exiting like this could lead to lost or corrupt data " & _
            "and is not recommended!" & vbCrLf & _
            vbCrLf & _
            "Press Yes to cancel current operation" & vbCrLf & _
            vbCrLf & _
            "Press No to continue" & vbCrLf & _
            vbCrLf, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
            If answer = DialogResult.No Then
                e.Cancel = True

                Exit Sub
            ElseIf answer = DialogResult.Yes Then
                answer = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Management Suite")
                If answer = DialogResult.No Then
                    fluserCancel = False
                    e.Cancel = True
                    Exit Sub
                Else
                    ' Confirming the cancel still keeps the form open. fluserCancel ends DoWork,
                    ' and RunWorkerCompleted reports the cancel, so the user has to close again.
                    fluserCancel = True
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        If File_Has_Changed() = True Then
            answer = MessageBox.Show("File has changed..." & vbCrLf & _
                                    vbCrLf & CurFilePath & CurFile & vbCrLf & vbCrLf & _
                                    "Do you want to save the file?", "File has changed...", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                ' If Save_or_SaveAs returns False, closing is aborted so that unsaved data is not
                ' lost.
                If Not Save_or_SaveAs() Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf answer = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Save_User_Preferences()

        Me.StatusAll.Text = "Canceling All"
        ' DoEvents is needed here. IsBusy clears only when the worker's completion, posted to this
        ' UI thread, is processed; a plain wait would never return.
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            Do Until BackgroundWorker1.IsBusy = False
                My.Application.DoEvents()
            Loop
        End If

        MyMillCom.ErrorFlag = False

    End Sub

    ''' <summary>
    ''' Keeps asking the device for normal mode and re-reading its status until it reports "Normal"
    ''' or an error is flagged. DoEvents keeps the form responsive meanwhile.
    ''' </summary>
    Private Sub Normal_Mode()
Start:
        'Put controller in normal mode
        StatusAll.Text = "Waiting for normal mode..."
        Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        Loop
        ' After a one-second settle the mode is read again. A fall back to "Slave" with no error
        ' starts the wait over.
        Thread.Sleep(1000)

        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" AndAlso MyMillCom.ErrorFlag = False Then
            GoTo Start
        End If

    End Sub

    Private Sub PerMemCal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If MyOptions IsNot Nothing Then
            MyOptions.Close()
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only digits, backspace (8) and Enter (13) pass. Any other key is swallowed and a balloon tip
    ''' explains why. The tip from the previous key is destroyed first, so only one is shown.
    ''' </summary>
    Private Sub CboxSel1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CboxSel1.KeyPress
        Dim unacceptable_char As Boolean = False

        TT1.Destroy()

        If Not Char.IsNumber(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then

            Select Case Asc(e.KeyChar)
                Case Is = 13
                Case Else
                    unacceptable_char = True
            End Select

        End If

        If unacceptable_char = True Then
            e.KeyChar = Chr(0)   'don't accept the typed character
            ' If the box is already full, no tip is shown.
            If sender.Text.Length = sender.MaxLength Then Exit Sub 'can cause problems when pasting with max length
            TT1.Style = CBalloonToolTip.ttStyleEnum.TTBalloon
            TT1.Icon = CBalloonToolTip.ttIconType.TTIconError
            TT1.Title = IIf(False, "Blank Password", "Unacceptable Character")
            TT1.TipText = "You can only type a number here."
            TT1.PopupOnDemand = True
            TT1.CreateToolTip(sender.Handle.ToInt32)
            ' The tip is placed near the caret, using a fixed 6 pixels per character, just above
            ' the box's lower edge.
            TT1.Show(sender.SelectionStart * 6, sender.Height - 5, sender.Handle.ToInt32)
        End If

    End Sub

    ''' <summary>
    ''' This handler and the two Move handlers remove the balloon, so it is not left floating at a
    ''' stale position.
    ''' </summary>
    Private Sub CboxSel1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboxSel1.LostFocus
        TT1.Destroy()
    End Sub

    Private Sub CboxSel1_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboxSel1.Move
        TT1.Destroy()
    End Sub

    Private Sub PerMemCal_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        TT1.Destroy()
    End Sub

    'Add selection to the event list
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim Str(4) As String
            ' The cap applies only to an Add, since an Edit does not add an event.
            If Me.ListView1.Items.Count >= 500 AndAlso Me.Button1.Text <> "Edit" Then
                MessageBox.Show("Max of 500 events reached." & vbCrLf & vbCrLf & _
                        "Event will not be added to list.", "Max of 500 events reached...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Me.Button1.Text = "Edit" Then
                flEdit = True
            Else
                flEdit = False
            End If
            'Keeping just label fields for simpler display purposes
            Str(0) = Me.ComboBox1.Text.ToString
            Str(1) = Me.ComboBox2.Text.ToString
            ' The time is display text only, for example "12:00 PM". The encoded form comes from
            ' Get_Time_Tag.
            Str(2) = Me.ComboBox3.Text.ToString & ":" & Me.ComboBox4.Text.ToString & " " & Me.ComboBox5.Text.ToString
            Str(3) = Me.CboxSel1.Text.ToString
            Str(4) = Me.TextBox1.Text
            Add_Item_to_List(Str)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' str holds the five column texts in list order. The tags on each row carry the encoded values
    ''' that the displayed text stands for.
    ''' </summary>
    Private Sub Add_Item_to_List(ByVal str() As String)

        Try
            If Not flEdit Then
                ' A new item needs at least four characters, the first four numeric, to build the
                ' selection tag. Edit mode skips this check because it never touches the selection.
                Dim selByte As Byte
                If Me.CboxSel1.Text.ToString.Length < 4 OrElse _
                   Not Byte.TryParse(Me.CboxSel1.Text.ToString.Substring(0, 2), selByte) OrElse _
                   Not Byte.TryParse(Me.CboxSel1.Text.ToString.Substring(2, 2), selByte) Then
                    MessageBox.Show("Selection not valid!", "Selection not valid!", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If


            ' The file is marked changed before any edit or add, and before the empty catch could
            ' swallow a later failure.
            File_Changed()

            If flEdit Then
                ' An edit applies to every selected row. Date fields change only if CheckBox1 is
                ' checked and time only if CheckBox3 is checked; the selection and title columns
                ' are never touched.
                For Each ListViewItem1 As ListViewItem In Me.ListView1.SelectedItems
                    If Me.CheckBox1.Checked Then
                        ListViewItem1.SubItems(0).Text = str(0)
                        ListViewItem1.SubItems(1).Text = str(1)
                        ListViewItem1.SubItems(0).Tag = Get_Month_Tag()
                        ListViewItem1.SubItems(1).Tag = Get_Day_Tag()
                    End If
                    If Me.CheckBox3.Checked Then
                        ListViewItem1.SubItems(2).Text = str(2)
                        ListViewItem1.SubItems(2).Tag = Get_Time_Tag()
                    End If
                Next
            Else
                Dim lstV As ListViewItem
                lstV = New ListViewItem(str)
                lstV.SubItems(0).Tag = Get_Month_Tag()
                lstV.SubItems(1).Tag = Get_Day_Tag()
                lstV.SubItems(2).Tag = Get_Time_Tag()
                ' The selection code is stored as two BCD bytes from the first four digits, e.g.
                ' "1234" -> &H12, &H34. Any digits after the fourth are ignored. A non-numeric
                ' code is refused by the check above.
                lstV.SubItems(3).Tag = Bin_to_BCD(Convert.ToByte(Me.CboxSel1.Text.ToString.Substring(0, 2))) & Bin_to_BCD(Convert.ToByte(Me.CboxSel1.Text.ToString.Substring(2, 2)))
                Me.ListView1.Items.Add(lstV)
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).EnsureVisible()
                ' A new selection code is added to the shared SelItems list. Clearing DataSource
                ' and then setting it again forces the combo to rebind and show the new entry,
                ' which is then selected.
                If SelItems IsNot Nothing Then
                    If Not SelItems.Contains(Me.CboxSel1.Text.ToString) Then
                        Dim newsel As String = Me.CboxSel1.Text.ToString
                        SelItems.Add(newsel)
                        Me.CboxSel1.DataSource = Nothing
                        Me.CboxSel1.DataSource = SelItems
                        Me.CboxSel1.SelectedItem = newsel
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Function Get_Month_Tag() As String
        ' Month values "1" to "12" come out as single characters &H01 to &H12; for example "10"
        ' gives &H10.
        Return Bin_to_BCD(Convert.ToByte(ComboBox1.SelectedValue.ToString))
    End Function

    Private Function Get_Day_Tag() As String
        ' Returns the day value as supplied by the entries that Add_Day_Sels loads into ComboBox2.
        Return ComboBox2.SelectedValue.ToString
    End Function

    ''' <summary>
    ''' Example for hour "12", 15, PM: CLng("&amp;H12") = 18, giving a low nibble of 2 and a high
    ''' nibble of &amp;H10. PM with a non-zero high nibble selects &amp;HB0, and adding 2 gives
    ''' &amp;HB2. The minute value &amp;H15 is appended, so the result is two characters.
    ''' </summary>
    Private Function Get_Time_Tag() As String
        Dim hr As Byte
        Dim min As Byte
        Dim AMPM As Byte
        Dim str As String = ComboBox3.SelectedValue.ToString
        Dim num As Long = CLng(str)
        AMPM = 0
        hr = CType(num, Byte)
        min = hr
        min = min And &HF
        hr = hr And &HF0
        ' The four bases &H80, &H90, &HA0 and &HB0 are chosen by the AM/PM text and by whether the
        ' hour's high nibble is zero. For example, 9 AM gives &H80 + 9 = &H89.
        If ComboBox5.Text.ToString = "AM" Then
            If hr = &H0 Then
                AMPM = &H80
            Else
                AMPM = &H90
            End If
        Else
            If hr = &H0 Then
                AMPM = &HA0
            Else
                AMPM = &HB0
            End If
        End If

        AMPM += min
        Return Chr(AMPM).ToString & ComboBox4.SelectedValue.ToString
    End Function

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Index -1 occurs while the combo is being rebound, so it is ignored.
        If Me.ComboBox1.SelectedIndex < 0 Then Exit Sub
        If Me.ComboBox1.SelectedIndex = 0 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 1 Then
            ' February always gets 29 days, whatever the year.
            Add_Day_Sels(29)
        ElseIf Me.ComboBox1.SelectedIndex = 2 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 3 Then
            Add_Day_Sels(30)
        ElseIf Me.ComboBox1.SelectedIndex = 4 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 5 Then
            Add_Day_Sels(30)
        ElseIf Me.ComboBox1.SelectedIndex = 6 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 7 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 8 Then
            Add_Day_Sels(30)
        ElseIf Me.ComboBox1.SelectedIndex = 9 Then
            Add_Day_Sels(31)
        ElseIf Me.ComboBox1.SelectedIndex = 10 Then
            Add_Day_Sels(30)
        ElseIf Me.ComboBox1.SelectedIndex = 11 Then
            Add_Day_Sels(31)
        End If
        ' The day is reset to the first entry each time the month changes, so a day number left
        ' over from a longer month cannot remain.
        Me.ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Puts the tens digit in the high nibble and the units digit in the low nibble; for example 47
    ''' becomes 4 &lt;&lt; 4 = 64, plus 7, giving &amp;H47. The two-digit inputs used here reach at
    ''' most 99, giving &amp;H99.
    ''' </summary>
    Private Function Bin_to_BCD(ByVal x As Byte) As String
        Dim bcd As Byte = CByte(Math.Floor(x / 10))
        bcd <<= 4
        bcd = CByte(bcd + x Mod 10)
        Return Chr(bcd).ToString
    End Function

End Class
