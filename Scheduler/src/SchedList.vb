' Edits a weekly schedule of 672 quarter-hour timeslots in a form. ListView1 holds every slot, and
' ListView2 shows a filtered copy chosen by the View menu items. Rows come from one of three
' sources: a blank week from Create_New_Schedule, a file read by Open_File (XML .sc/.dsc or
' fixed-width .sch), or a 6048-character device string decoded by Create_Device_Schedule after the
' second constructor. Send_Schedule_to_String does the reverse encoding, nine bytes per slot, and
' Save_Schedule writes ListView1 back as XML in the element order Open_File reads by position. A
' trailing "*" on the title is treated as the unsaved mark, and non-device tabs refresh the parent
' Scheduler's MyTChanger and MyChmStk windows after views and saves.
Imports System.Xml
Imports Scheduler.ScdMod
Imports common.Basic
Imports Globals


Public Class SchedList

    ''' <summary>
    ''' Raw device schedule text handed to the second constructor; Create_Device_Schedule accepts it
    ''' only at exactly 6048 characters, nine per slot for 672 slots.
    ''' </summary>
    Private DevSchStr As String = ""
    ''' <summary>
    ''' Switches on device-tab behaviour: no last-tab cleanup of helper windows, no parent
    ''' refreshes, the Save As context items, a .sc name suggested from the title, and no Save As
    ''' prompt when the path is empty. Neither constructor sets it, so it stays False unless
    ''' DeviceSchedule is assigned.
    ''' </summary>
    Private _DeviceSchedule As Boolean = False
    ''' <summary>
    ''' True only between the device constructor and Open_File; it stops Open_File from replacing
    ''' the rows Create_Device_Schedule has just filled with a blank week.
    ''' </summary>
    Private NewDeviceSchedule As Boolean = False
    Private _DefaultFilename As String = "Untitled.sc"
    ''' <summary>
    ''' Path of the backing file; empty means not yet saved, which makes Save_Schedule prompt for a
    ''' path on non-device tabs. Open_OLD_Schedule_File clears it so an imported .sch file is never
    ''' overwritten in place.
    ''' </summary>
    Private _FileandPath As String = ""
    ''' <summary>
    ''' Set by Close_Tab_NoSave to skip the unsaved-changes prompt; nothing clears it again, so it
    ''' only suits a tab that is being closed.
    ''' </summary>
    Private flNoSave As Boolean = False

    ''' <summary>
    ''' Re-entry guard for ListView2_ColumnWidthChanged, where setting a column width raises the
    ''' same event again.
    ''' </summary>
    Private flChanged As Boolean = False 'for vbpowerpack bug


    Property DeviceSchedule() As Boolean
        Get
            Return _DeviceSchedule
        End Get
        Set(ByVal value As Boolean)
            _DeviceSchedule = value
        End Set
    End Property

    Property DefaultFilename() As String
        Get
            Return _DefaultFilename
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ReadOnly Property FileandPath() As String
        Get
            Return _FileandPath
        End Get
    End Property


    ''' <summary>
    ''' Only stores the path; the file is read in the Load handler, so a bad path ends as a message
    ''' box and a disposed tab rather than a constructor error.
    ''' </summary>
    Sub New(ByVal tFileandPath As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _FileandPath = tFileandPath
    End Sub

    ''' <summary>
    ''' Leaves the path empty and marks the tab as a new device schedule, so Load builds the rows
    ''' from tDevstr instead of reading a file.
    ''' </summary>
    Sub New(ByVal tDevstr As String, ByVal s As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _FileandPath = ""
        DevSchStr = tDevstr
        NewDeviceSchedule = True
    End Sub


    ''' <summary>
    ''' When the last non-device tab closes, the parent's MyTChanger and MyChmStk windows are closed
    ''' with it, and any failure there, such as a missing parent, is ignored. Then, unless flNoSave
    ''' is set, a user close of a title ending in "*" asks Yes/No/Cancel. Yes saves and keeps the
    ''' tab open if saving fails or is cancelled, No closes without saving, and Cancel keeps it
    ''' open. Other close reasons, such as the MDI parent closing, skip the prompt.
    ''' </summary>
    Private Sub SchedList_FormClsing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' AndAlso means MdiParent is only read for non-device tabs.
        If Not DeviceSchedule AndAlso Me.MdiParent.MdiChildren.Length = 1 Then    'this is the last tab
            Try
                If CType(Me.Parent.FindForm, Scheduler).MyTChanger IsNot Nothing AndAlso CType(Me.Parent.FindForm, Scheduler).MyTChanger.Visible = True Then
                    CType(Me.Parent.FindForm, Scheduler).MyTChanger.Close()
                End If
                If CType(Me.Parent.FindForm, Scheduler).MyChmStk IsNot Nothing AndAlso CType(Me.Parent.FindForm, Scheduler).MyChmStk.Visible = True Then
                    CType(Me.Parent.FindForm, Scheduler).MyChmStk.Close()
                End If
            Catch ex As Exception
            End Try
        End If

        If flNoSave Then
            'do nothing
        Else
            If e.CloseReason = CloseReason.UserClosing Then
                Dim tFileName As String = FileandPath
                ' A schedule that was never saved has no path, so the title is shown in the prompt
                ' instead.
                If FileandPath = "" Then
                    tFileName = Me.Text
                End If
                If Me.Text.EndsWith("*") Then
                    Select Case MessageBox.Show("Schedule has changed!" & vbNewLine & vbNewLine & tFileName & vbNewLine & vbNewLine & _
                                                "Would you like to save the schedule?", "Schedule has changed", MessageBoxButtons.YesNoCancel)
                        Case Windows.Forms.DialogResult.Yes
                            If Not Me.Save_Schedule() Then e.Cancel = True
                        Case Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Device tabs first decode DevSchStr and continue to Open_File only when all 672 slots were
    ''' filled. File tabs go straight to Open_File, which also builds a blank week when the path is
    ''' empty.
    ''' </summary>
    Private Sub SchedListLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If NewDeviceSchedule Then
                If Create_Device_Schedule() = True Then
                    Open_File()
                End If
            Else
                Open_File()
            End If

            'handle the difference pause levels for different machines
            Try
                ' On models 2106, 2206, 2108 and 2208 the Level column of ListView2 is hidden with
                ' width 0 and its header gets " (NA)". ListView2_ColumnWidthChanged keeps it
                ' hidden afterwards, and errors here, such as no parent Scheduler, leave the
                ' column unchanged.
                If CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2106" _
                   Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2206" _
                   Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2108" _
                   Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2208" Then
                    'make slot 2 smaller 
                    ListView2.Columns(2).Width = 0        '"Level(NA)" 
                    ListView2.Columns(2).Text = ListView2.Columns(2).Text + " (NA)"
                End If
            Catch ex As Exception
            End Try

        Catch Ex As Exception
            ' Under Mono an exception leaving Load ends the program: the failed tab is disposed
            ' instead (closing it here would close the Scheduler too).
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Encodes each ListView1 row in list order as nine bytes and joins them into one string with
    ''' the system default encoding, the reverse of Create_Device_Schedule. Byte 0 is the level
    ''' minus one, plus 8 for CHM or 24 for STK, and bytes 1-8 are the four selection groups at two
    ''' bytes each. Example: level 3, CHM and "Grp5 0102 Pau3 0000" give 0A, A0, 05, 01, 02, A1, 03,
    ''' 00, 00. If a row fails to parse, the rows encoded before it are returned.
    ''' </summary>
    Public Function Send_Schedule_to_String() As String
        Send_Schedule_to_String = ""
        Try
            Dim lsvItem As ListViewItem = Nothing
            For i As Integer = 0 To ListView1.Items.Count - 1
                lsvItem = ListView1.Items(i)
                Dim devData(8) As Byte
                Dim tpos As Byte = System.Convert.ToByte(lsvItem.SubItems(2).Text) - 1
                ' Levels above 8 become index 5, which Create_Device_Schedule reads back as level
                ' 6, the value a blank slot starts with.
                If tpos > 7 Or tpos < 0 Then tpos = 5   'we dont want to set a invalid pause/greeting level so we set it to off

                If lsvItem.SubItems(3).Text = "CHM" Then
                    tpos = tpos + 8
                ElseIf lsvItem.SubItems(3).Text = "STK" Then
                    tpos = tpos + 24
                End If

                devData(0) = tpos

                ' The selections text is read as four 5-character groups ("XXXX "): y steps 0, 5,
                ' 10, 15 while x fills the byte pairs 1-2, 3-4, 5-6 and 7-8.
                Dim str As String = lsvItem.SubItems(4).Text
                Dim x As Byte = 1
                Dim y As Byte = 0
                While x < 8
                    Dim str32 As String = ""
                    Dim strhex As String = str.Substring(y, 2)
                    Dim ly As Byte = 0
                    ' A group starting with G (Grp) or P (Pau) becomes the marker A0 or A1 plus
                    ' one value taken from the group's fourth character as a single hex digit, so
                    ' "Pau3" gives A1, 03. A non-hex character there makes CByte throw, which ends
                    ' the encoding early through the catch.
                    If strhex.Substring(0, 1) = "G" Then
                        devData(x) = CByte("&HA0")
                        strhex = str.Substring(y + 3, 1)
                        strhex = "&H" & strhex
                        ly = CByte(strhex)
                        devData(x + 1) = ly
                    ElseIf strhex.Substring(0, 1) = "P" Then
                        devData(x) = CByte("&HA1")
                        strhex = str.Substring(y + 3, 1)
                        strhex = "&H" & strhex
                        ly = CByte(strhex)
                        devData(x + 1) = ly
                    Else
                        ' Any other group is read as two plain hex bytes: "0102" gives 01, then
                        ' 02.
                        strhex = "&H" & strhex
                        ly = CByte(strhex)
                        devData(x) = ly

                        strhex = str.Substring(y + 2, 2)
                        strhex = "&H" & strhex
                        ly = CByte(strhex)
                        devData(x + 1) = ly
                    End If
                    x = x + 2
                    y = y + 5
                End While
                Send_Schedule_to_String += System.Text.Encoding.Default.GetString(devData)
            Next
            Return Send_Schedule_to_String
        Catch Ex As Exception
            Return Send_Schedule_to_String
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Builds a blank 672-row week, then overwrites the rows in order, one 9-byte record of
    ''' DevSchStr each, and returns True only when exactly 672 rows were filled. A string of any
    ''' other length closes the tab and returns False, so the Load handler skips Open_File.
    ''' Exceptions are rethrown to Load, which disposes the tab.
    ''' </summary>
    Private Function Create_Device_Schedule() As Boolean
        Try
            If DevSchStr.Length <> 6048 Then
                Me.Close()
                Return False
            End If

            Dim ss1 As Integer = 0
            Dim ss2 As Integer = 6048
            Dim flevent As Boolean = False
            Dim SchedsArray(8) As Byte
            Dim slotIndex As Integer = 0

            ' The blank week supplies the Day and Time columns, which the device data does not
            ' carry; the loop below replaces only Level, mode and selections.
            Create_New_Schedule()

            While flevent = False

                Dim ScheduleByte(6048) As Byte  'date array 6048 bytes
                ' The whole string is converted again on every pass. ss1 advances 9 bytes per
                ' slot, so 6048 bytes give 672 filled rows before flevent ends the loop.
                ScheduleByte = System.Text.Encoding.Default.GetBytes(DevSchStr)

                If ss1 < ss2 Then
                    Dim lsvIt As ListViewItem = ListView1.Items(slotIndex)
                    For i As Integer = 0 To 8
                        SchedsArray(i) = ScheduleByte(ss1 + i)
                    Next
                    ss1 = ss1 + 9

                    ' The level is the low three bits plus one, and the mode comes from the range
                    ' of the whole byte: 0-7 OFF, 8-15 CHM, 16-31 STK, higher OFF. Example: 26
                    ' gives 26 mod 8 = 2, so level 3, and falls in 16-31, so STK; this is the byte
                    ' Send_Schedule_to_String writes for level 3 STK.
                    Dim tLevel As Integer = (SchedsArray(0) Mod 8) + 1
                    If tLevel > 8 Or tLevel < 1 Then
                        tLevel = 6   'we dont want to set a invalid pause/greeting level so we set it to off 
                    End If
                    lsvIt.SubItems(2).Text = Convert.ToString(tLevel).Trim

                    If SchedsArray(0) <= 7 Then
                        lsvIt.SubItems(3).Text = "OFF"
                    ElseIf SchedsArray(0) <= 15 Then
                        lsvIt.SubItems(3).Text = "CHM"
                    ElseIf SchedsArray(0) <= 31 Then
                        lsvIt.SubItems(3).Text = "STK"
                    Else
                        lsvIt.SubItems(3).Text = "OFF"
                    End If

                    ' Rebuilds the "XXXX XXXX XXXX XXXX" text from bytes 1-8 two at a time. tt is
                    ' also advanced inside the loop, so it takes 1, 3, 5, 7, and a space follows
                    ' the first three groups. A0 and A1 become "Grp" or "Pau" followed by the next
                    ' byte in unpadded hex, so A1, 03 gives "Pau3".
                    Dim strz As String = ""
                    For tt As Integer = 1 To 8
                        Dim strx As String = Hex(SchedsArray(tt))
                        If strx = "A0" Then
                            strz += "Grp"
                            strx = Hex(SchedsArray(tt + 1))
                            strz += strx
                        ElseIf strx = "A1" Then
                            strz += "Pau"
                            strx = Hex(SchedsArray(tt + 1))
                            strz += strx
                        Else
                            If strx.Length = 1 Then strx = "0" & strx
                            strz += strx
                            strx = Hex(SchedsArray(tt + 1))
                            If strx.Length = 1 Then
                                strx = "0" & strx
                            End If
                            strz += strx
                        End If
                        tt = tt + 1
                        If tt < 8 Then strz += " "
                    Next
                    ' Any length other than 19 resets the slot's selections to zeros; for example,
                    ' "Grp1A" from a marker value of 16 or more would shift every later group off
                    ' the fixed 5-character positions that Send_Schedule_to_String and the views
                    ' read.
                    If strz.Length <> 19 Then
                        strz = "0000 0000 0000 0000"
                    End If
                    lsvIt.SubItems(4).Text = strz
                    slotIndex += 1
                Else
                    flevent = True
                End If
            End While
            ' Sets the default filter and fills ListView2 through View_Checked.
            ViewSlots_Sels_ChmStk.Checked = True      'default view
            View_Checked()

            If slotIndex = 672 Then
                Return True
            End If
            Return False
        Catch E As Exception
            Throw E
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Chooses the loader by extension: .sch goes to the fixed-width reader, .sc and .dsc are
    ''' parsed as XML, and any other extension, like a missing file, shows a message and throws so
    ''' the Load handler disposes the tab. An empty path builds a blank week, except right after a
    ''' device load, where the rows already exist.
    ''' </summary>
    Private Sub Open_File()
        Try
            If FileandPath <> "" Then
                If System.IO.File.Exists(FileandPath) Then
                    If common.Basic.ExtractExtension(FileandPath).ToLower = ".sch" Then
                        Open_OLD_Schedule_File()
                    ElseIf common.Basic.ExtractExtension(FileandPath).ToLower = ".sc" Or common.Basic.ExtractExtension(FileandPath).ToLower = ".dsc" Then

                        Me.Text = common.Basic.ExtractFilename(FileandPath)

                        Dim curNode As XmlNode
                        Dim Myxmldoc As New XmlDocument
                        ' With no resolver, loading cannot pull in external DTDs or entities.
                        Myxmldoc.XmlResolver = Nothing
                        Myxmldoc.Load(FileandPath)

                        ' Each Timeslot's children are read by position (0 Day, 1 Time, 2 Level, 3
                        ' Chime_Strike, 4 Selections), which is the order Save_Schedule writes;
                        ' element names are not checked.
                        Dim Items As XmlNodeList = Myxmldoc.SelectNodes("/Schedule/Timeslot")      'get nodes

                        Dim MyItemArray(4) As String
                        Dim strValue As String
                        Dim lsvItem As ListViewItem
                        ListView1.Items.Clear()
                        Dim lstag As Integer = 0
                        For Each curNode In Items
                            strValue = curNode.ChildNodes.Item(0).InnerText
                            ' Timeslots with an empty first child are skipped, and lstag counts
                            ' only added rows, so the Tag numbering stays 0-based with no gaps.
                            If strValue <> "" Then
                                MyItemArray(0) = curNode.ChildNodes.Item(0).InnerText
                                MyItemArray(1) = curNode.ChildNodes.Item(1).InnerText
                                MyItemArray(2) = curNode.ChildNodes.Item(2).InnerText
                                MyItemArray(3) = curNode.ChildNodes.Item(3).InnerText
                                MyItemArray(4) = curNode.ChildNodes.Item(4).InnerText
                                lsvItem = New ListViewItem(MyItemArray)
                                ' The Time sub-item's Tag holds the row index as text, the same
                                ' numbering Create_New_Schedule and the .sch reader use.
                                lsvItem.SubItems(1).Tag = lstag.ToString()
                                ListView1.Items.Add(lsvItem)
                                lstag = lstag + 1
                            End If
                        Next
                        ViewSlots_Sels_ChmStk.Checked = True      'default view
                        View_Checked()
                    Else
                        MessageBox.Show("File not valid", "File not valid", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Throw New IO.FileNotFoundException
                    End If
                Else
                    MessageBox.Show("File not found", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Throw New IO.FileNotFoundException
                End If

            Else      'blank schedule name to Create NEW SCHEDULE SUB
                If Not NewDeviceSchedule Then
                    Create_New_Schedule()
                End If
                NewDeviceSchedule = False
            End If
        Catch Ex As Exception
            Throw Ex
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Imports the older fixed-width text format. The file must have exactly 672 lines of 63
    ''' characters each after trimming; otherwise a message is shown and FileLoadException is thrown
    ''' before any row is added. Columns are cut by position: day 0-2, time 4-8, meridiem 9-10,
    ''' level 16, mode 29-31, selections 44-62.
    ''' </summary>
    Private Sub Open_OLD_Schedule_File()
        Try
            Dim fl24 As Boolean = False
            ListView1.Items.Clear()
            Dim alllines() As String = System.IO.File.ReadAllLines(FileandPath)
            If alllines.Length <> 672 Then
                MessageBox.Show("File is corrupt", "File is corrupt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Throw New IO.FileLoadException
            End If
            For x As Integer = 0 To 671
                If alllines(x).Trim.Length <> 63 Then
                    MessageBox.Show("File is corrupt", "File is corrupt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Throw New IO.FileLoadException
                End If
            Next

            For i As Integer = 0 To alllines.Length - 1
                Dim subItemStr(4) As String
                subItemStr(0) = alllines(i).Substring(0, 3).Trim
                subItemStr(1) = alllines(i).Substring(4, 5).Trim & " " & alllines(i).Substring(9, 2).Trim
                subItemStr(2) = alllines(i).Substring(16, 1).Trim
                subItemStr(3) = alllines(i).Substring(29, 3).Trim
                subItemStr(4) = alllines(i).Substring(44, 19).Trim

                Dim lsvItOld As ListViewItem = New ListViewItem(subItemStr)
                lsvItOld.SubItems(1).Tag = i.ToString

                ListView1.Items.Add(lsvItOld)
            Next

            ' The title gets a .sc name with the unsaved mark, and the path is cleared, so the
            ' next save goes through Save As and writes XML instead of overwriting the .sch file.
            Me.Text = common.Basic.Extract_Filename_Without_Extension(FileandPath) & ".sc*"
            _FileandPath = ""

            ViewSlots_Sels_ChmStk.Checked = True      'default view
            View_Checked()
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    ''' <summary>
    ''' Day 0 is Sunday; every value outside 0-5, negatives included, gives Sat.
    ''' </summary>
    Public Function Get_Day_of_Week(ByVal x As Integer) As String
        'convert day integer to string
        If x = 0 Then Return "Sun"
        If x = 1 Then Return "Mon"
        If x = 2 Then Return "Tue"
        If x = 3 Then Return "Wed"
        If x = 4 Then Return "Thu"
        If x = 5 Then Return "Fri"
        Return "Sat"
    End Function

    ''' <summary>
    ''' Inverse of Get_Day_of_Week; any unrecognised text gives 6, the same as Sat.
    ''' </summary>
    Public Function Get_Day_index_of_Week(ByVal x As String) As Integer
        'convert day string to index value
        If x = "Sun" Then Return 0
        If x = "Mon" Then Return 1
        If x = "Tue" Then Return 2
        If x = "Wed" Then Return 3
        If x = "Thu" Then Return 4
        If x = "Fri" Then Return 5
        Return 6
    End Function

    ''' <summary>
    ''' "12" maps to 0, placing 12 before 1 within each half-day. Other text is parsed as a number,
    ''' which throws for non-numeric input or values over 255.
    ''' </summary>
    Public Function Get_hour_index(ByVal x As String) As Integer
        'convert hour string to value
        If x = "12" Then Return 0
        Return System.Convert.ToByte(x)
    End Function

    ''' <summary>
    ''' Only 00, 15 and 30 are matched; every other text, not just 45, gives 3.
    ''' </summary>
    Public Function Get_min_index(ByVal x As String) As Integer
        'convert min string to index value
        If x = "00" Then Return 0
        If x = "15" Then Return 1
        If x = "30" Then Return 2
        Return 3
    End Function

    ''' <summary>
    ''' PM gives 0, and anything else, AM included, gives 1.
    ''' </summary>
    Public Function Get_meridiem_index(ByVal x As String) As Integer
        'convert meridiem to index value
        If x = "PM" Then Return 0
        Return 1
    End Function

    ''' <summary>
    ''' Fills ListView1 with 672 blank slots from Sun 12:00 AM to Sat 11:45 PM: 168 hours of four
    ''' quarter-hours, each with level 6, mode OFF and zero selections. The hour runs 12, 1 ... 11;
    ''' reaching 12 flips the meridiem, and the PM-to-AM flip moves to the next day. Times are
    ''' unpadded, for example "1:15 AM", and each Time sub-item's Tag is the running row index
    ''' 0-671.
    ''' </summary>
    Private Sub Create_New_Schedule()
        Try
            ListView1.Items.Clear()
            Dim hour As Integer = 12
            Dim mins As String = "00"
            Dim meridiem As String = "AM"
            Dim day As Integer = 0
            Dim strArray(4) As String
            strArray(2) = "6"
            strArray(3) = "OFF"
            strArray(4) = "0000 0000 0000 0000"
            Dim tCount As Integer = 0
            Dim tTagCount As Integer = 0
            For x1 As Integer = 0 To 167  'hours ie 7 day max 24 hours
                If tCount = 96 Then
                    hour = 12
                    tCount = 0
                End If
                strArray(0) = Get_Day_of_Week(day)
                For z As Integer = 0 To 3 '(15 minutes slots by hour)
                    If z = 0 Then mins = "00"
                    If z = 1 Then mins = "15"
                    If z = 2 Then mins = "30"
                    If z = 3 Then mins = "45"
                    strArray(1) = hour.ToString.Trim & ":" & mins.ToString.Trim & " " & meridiem
                    Dim lsvItNew As ListViewItem = New ListViewItem(strArray)
                    lsvItNew.SubItems(1).Tag = tTagCount.ToString.Trim
                    ListView1.Items.Add(lsvItNew)
                    tTagCount += 1
                Next
                tCount += 1
                If hour = 12 Then
                    hour = 1
                Else
                    hour += 1
                End If
                If hour = 12 Then
                    If meridiem = "AM" Then
                        meridiem = "PM"
                    Else
                        meridiem = "AM"
                        day += 1
                    End If

                End If
            Next
            ViewSlots_Sels_ChmStk.Checked = True      'default view
            View_Checked()
        Catch Ex As Exception
            Throw Ex
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a .sc target under RootFileDir\Schedules, creating that folder if needed, and
    ''' returns the chosen path, or "" on cancel or error. The suggested name is the title without
    ''' its trailing "*", and device tabs suggest the title's base name with .sc. A different
    ''' extension is extended rather than replaced, so "week.dsc" becomes "week.dsc.sc". The chosen
    ''' path is stored in _FileandPath and in the ScheduleFilePath setting before returning.
    ''' </summary>
    Private Function SaveAS_Schedule_To_File() As String
        Try
            SaveFileDialog1.Filter = "CMS New Schedule Files (*.sc)|*.sc"
            SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Schedules\"
            If Not System.IO.Directory.Exists(SaveFileDialog1.InitialDirectory) Then
                System.IO.Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            End If
            SaveFileDialog1.RestoreDirectory = True

            If Me.Text.EndsWith("*") Then
                SaveFileDialog1.FileName = Me.Text.Substring(0, Me.Text.Length - 1)
            Else
                SaveFileDialog1.FileName = Me.Text
            End If

            If DeviceSchedule Then
                SaveFileDialog1.FileName = common.Basic.Extract_Filename_Without_Extension(Me.Text) & ".sc"
            End If
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If common.Basic.ExtractExtension(SaveFileDialog1.FileName).ToLower <> ".sc" Then
                    SaveFileDialog1.FileName = SaveFileDialog1.FileName & ".sc"
                End If
                _FileandPath = SaveFileDialog1.FileName

                My.Settings.ScheduleFilePath = SaveFileDialog1.FileName
                My.Settings.Save()
                Return SaveFileDialog1.FileName
            End If
            Return ""
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Renames the tab to tName plus .sc and keeps a trailing unsaved mark; an empty name is
    ''' ignored, and no file is touched.
    ''' </summary>
    Public Sub Change_Schedule_Name(ByVal tName As String)
        If tName <> "" Then
            Dim tModStr As Boolean = False
            If Me.Text.EndsWith("*") Then tModStr = True
            Me.Text = (tName & ".sc")
            If tModStr = True Then
                Me.Text += "*"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Prompts for a path and saves there, returning the saved path, or "" if the dialog was
    ''' cancelled or saving failed; the device-schedule context menu uses it.
    ''' </summary>
    Public Function Save_Device_Schedule_As() As String
        Dim tFp As String = ""
        Try
            tFp = SaveAS_Schedule_To_File()
            If tFp = "" Then
                Return ""
            Else
                _FileandPath = tFp
                If Save_Schedule() Then
                    Return FileandPath
                Else
                    Return ""
                End If
            End If
        Catch ex As Exception
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Same sequence as Save_Device_Schedule_As without a result; a cancelled dialog leaves the
    ''' current path and title unchanged.
    ''' </summary>
    Public Sub SaveAs_Schedule()
        Dim tFp As String = ""
        tFp = SaveAS_Schedule_To_File()
        If tFp = "" Then
            Exit Sub
        Else
            _FileandPath = tFp
            Save_Schedule()
        End If
    End Sub

    ''' <summary>
    ''' Writes every ListView1 row to FileandPath as XML, not only the filtered ListView2, and
    ''' returns True on success. A non-device tab with no path first prompts for one, while a device
    ''' tab with no path returns False without prompting. Any Status element added by
    ''' Save_MacroNumber_to_Schedule is dropped, because the file is rebuilt from scratch. I/O and
    ''' other errors are shown in a message box and return False.
    ''' </summary>
    Public Function Save_Schedule() As Boolean
        Try
            If (Not DeviceSchedule) And FileandPath = "" Then
                'if FileandPath is blank then go to save as sub
                Dim tFp As String = ""
                tFp = SaveAS_Schedule_To_File()
                If tFp = "" Then Return False       'then save dialog was cancelled by user
                _FileandPath = tFp
            End If

            If FileandPath = "" Then
                Return False
            End If

            Dim lsvItem As ListViewItem = Nothing
            Dim MyXmlDoc As New Xml.XmlDocument
            Dim Fl As Boolean = False
            Dim nn As XmlElement
            Dim n As XmlElement
            Dim Root As XmlElement

            MyXmlDoc.RemoveAll()

            MyXmlDoc.AppendChild(MyXmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))  'create xml file
            Root = MyXmlDoc.CreateElement("Schedule")       ' the root
            MyXmlDoc.AppendChild(Root)

            ' The element order inside Timeslot must stay Day, Time, Level, Chime_Strike,
            ' Selections, because Open_File reads the children by position.
            For Each lsvItem In ListView1.Items       'create nodes
                n = MyXmlDoc.CreateElement("Timeslot")
                Root.AppendChild(n)
                nn = MyXmlDoc.CreateElement("Day")
                nn.InnerText = lsvItem.Text
                n.AppendChild(nn)
                nn = MyXmlDoc.CreateElement("Time")
                nn.InnerText = lsvItem.SubItems(1).Text
                n.AppendChild(nn)
                nn = MyXmlDoc.CreateElement("Level")
                nn.InnerText = lsvItem.SubItems(2).Text
                n.AppendChild(nn)
                nn = MyXmlDoc.CreateElement("Chime_Strike")
                nn.InnerText = lsvItem.SubItems(3).Text
                n.AppendChild(nn)
                nn = MyXmlDoc.CreateElement("Selections")
                nn.InnerText = lsvItem.SubItems(4).Text
                n.AppendChild(nn)
            Next

            MyXmlDoc.Save(FileandPath)

            Dim fn As String = common.Basic.ExtractFilename(FileandPath)
            ' Setting the title to the bare file name removes the "*", which is what FormClosing
            ' checks before prompting.
            If Not DeviceSchedule Then Me.Text = fn


            ' As in View_Checked, only non-device tabs refresh the parent's MyTChanger and
            ' MyChmStk.
            If Not DeviceSchedule Then
                If CType(Me.Parent.FindForm, Scheduler).MyTChanger IsNot Nothing Then
                    CType(Me.Parent.FindForm, Scheduler).MyTChanger.Refresh_Listview()
                End If
                If CType(Me.Parent.FindForm, Scheduler).MyChmStk IsNot Nothing Then
                    CType(Me.Parent.FindForm, Scheduler).MyChmStk.Refresh_Timeslots()
                End If
            End If
            Return True
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a macro number in the saved file rather than in the list. It reloads FileandPath,
    ''' replaces any /Schedule/Status with a new one holding Macro and the current local time as
    ''' text, and saves, so at most one Status is kept. With no path nothing is written and True is
    ''' still returned. A file without a Schedule root fails on append, which shows a message and
    ''' returns False.
    ''' </summary>
    Public Function Save_MacroNumber_to_Schedule(ByVal macroNumber As String) As Boolean
        Try
            Dim dd As New XmlDocument

            If FileandPath <> "" Then
                dd = New XmlDocument
                dd.XmlResolver = Nothing
                dd.Load(FileandPath)

                Dim sts As XmlNode = dd.SelectSingleNode("/Schedule/Status")
                If sts IsNot Nothing Then
                    sts.ParentNode.RemoveChild(sts)
                End If

                Dim schnode As XmlNode = dd.SelectSingleNode("/Schedule")
                Dim n As XmlElement = dd.CreateElement("Status")
                schnode.AppendChild(n)

                Dim nn As XmlElement = dd.CreateElement("Macro")
                nn.InnerText = macroNumber
                n.AppendChild(nn)

                nn = dd.CreateElement("DateTime")
                nn.InnerText = Date.Now.ToString
                n.AppendChild(nn)

                dd.Save(FileandPath)
            End If
            Return True
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Closes through FormClosing, so an unsaved tab still prompts.
    ''' </summary>
    Public Sub Close_Tab()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets flNoSave first so FormClosing skips the save prompt; the last-tab cleanup of helper
    ''' windows still runs.
    ''' </summary>
    Public Sub Close_Tab_NoSave()
        flNoSave = True
        Me.Close()
    End Sub


    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Save_Device_Schedule_As()
    End Sub


    ''' <summary>
    ''' Saves the device schedule as a .sc file and, if that worked, opens the saved file in a new
    ''' tab through MyScheduler.
    ''' </summary>
    Private Sub SaveAndOpenInTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAndOpenInTabToolStripMenuItem.Click
        Dim tpath As String = Save_Device_Schedule_As()
        If tpath <> "" Then
            MyScheduler.Open_Schedule_Tab(tpath)
        End If
    End Sub

    ''' <summary>
    ''' The Save As entries are only offered on device tabs; for other tabs they and their separator
    ''' are hidden each time the menu opens.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If DeviceSchedule = False Then
            SaveAsToolStripMenuItem.Visible = False
            SaveAndOpenInTabToolStripMenuItem.Visible = False
            ToolStripSeparator1.Visible = False
        End If
    End Sub


    Private Sub ViewAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewAll.Click
        View_All()
    End Sub

    ''' <summary>
    ''' Each filter view refills ListView2 with copies of ListView1 rows. It carries the ListView1
    ''' selection across and then clears it in ListView1.
    ''' </summary>
    Public Sub View_All()
        ViewSelections.Checked = False
        ViewCHMSTK.Checked = False
        ViewSlots_Sels_ChmStk.Checked = False
        ViewSlotsWithSelectionsORCHMSTK.Checked = False
        ListView2.Items.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim nLv As ListViewItem = Copy_Item(ListView1.Items(i))
            ListView2.Items.Add(nLv)
            If ListView1.Items(i).Selected Then
                nLv.Selected = True
                nLv.EnsureVisible()
            End If
            ListView1.Items(i).Selected = False
        Next
    End Sub

    Private Sub ViewSlots_Sels_ChmStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSlots_Sels_ChmStk.Click
        View_Slots_Sels_ChmStk()
    End Sub

    ''' <summary>
    ''' Unchecks the other views so only this one is marked, then rebuilds ListView2. Only the first
    ''' selection group is tested, so a CHM slot with "0000 0102 0000 0000" is not listed.
    ''' </summary>
    Private Sub View_Slots_Sels_ChmStk()
        ViewAll.Checked = False
        ViewCHMSTK.Checked = False
        ViewSelections.Checked = False
        ViewSlotsWithSelectionsORCHMSTK.Checked = False



        ListView2.Items.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' A slot is listed when its first selection group is not "0000" and its mode is CHM or
            ' STK. Selections need at least 4 characters and mode at least 3, or Substring throws.
            If ListView1.Items(i).SubItems(4).Text.Substring(0, 4) <> "0000" And (ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "CHM" Or ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "STK") Then
                Dim nLv As ListViewItem = Copy_Item(ListView1.Items(i))
                ListView2.Items.Add(nLv)
                If ListView1.Items(i).Selected Then
                    nLv.Selected = True
                    nLv.EnsureVisible()
                End If
            End If
            ListView1.Items(i).Selected = False
        Next
    End Sub

    Private Sub ViewSlotsWithSelectionsORCHMSTKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSlotsWithSelectionsORCHMSTK.Click
        View_Slots_Sels_OR_ChmStk()
    End Sub

    ''' <summary>
    ''' Lists slots that have a non-zero first selection group or a CHM/STK mode, the union of
    ''' View_SELS and View_CHM_STK. For example, an OFF slot with "0102 0000 0000 0000" is listed
    ''' here but not in View_Slots_Sels_ChmStk.
    ''' </summary>
    Private Sub View_Slots_Sels_OR_ChmStk()

        ViewAll.Checked = False
        ViewCHMSTK.Checked = False
        ViewSelections.Checked = False
        ViewSlots_Sels_ChmStk.Checked = False
        ListView2.Items.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text.Substring(0, 4) <> "0000" Or ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "CHM" Or ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "STK" Then
                Dim nLv As ListViewItem = Copy_Item(ListView1.Items(i))
                ListView2.Items.Add(nLv)
                If ListView1.Items(i).Selected Then
                    nLv.Selected = True
                    nLv.EnsureVisible()
                End If
            End If
            ListView1.Items(i).Selected = False
        Next
    End Sub

    Private Sub ViewSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSelections.Click
        View_SELS()
    End Sub

    ''' <summary>
    ''' Lists slots whose first selection group is not 0000, whatever their mode; the selections
    ''' text needs at least 4 characters.
    ''' </summary>
    Private Sub View_SELS()
        ViewAll.Checked = False
        ViewCHMSTK.Checked = False
        ViewSlots_Sels_ChmStk.Checked = False
        ViewSlotsWithSelectionsORCHMSTK.Checked = False

        ListView2.Items.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text.Substring(0, 4) <> "0000" Then
                Dim nLv As ListViewItem = Copy_Item(ListView1.Items(i))
                ListView2.Items.Add(nLv)
                If ListView1.Items(i).Selected Then
                    nLv.Selected = True
                    nLv.EnsureVisible()
                End If
            End If
            ListView1.Items(i).Selected = False
        Next
    End Sub

    Private Sub ViewCMH_STK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewCHMSTK.Click
        View_CHM_STK()
    End Sub

    ''' <summary>
    ''' Lists slots whose mode starts with CHM or STK, whatever their selections; the mode text
    ''' needs at least 3 characters.
    ''' </summary>
    Private Sub View_CHM_STK()
        ViewAll.Checked = False
        ViewSelections.Checked = False
        ViewSlots_Sels_ChmStk.Checked = False
        ViewSlotsWithSelectionsORCHMSTK.Checked = False

        ListView2.Items.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "CHM" Or ListView1.Items(i).SubItems(3).Text.Substring(0, 3) = "STK" Then
                Dim nLv As ListViewItem = Copy_Item(ListView1.Items(i))
                ListView2.Items.Add(nLv)
                If ListView1.Items(i).Selected Then
                    nLv.Selected = True
                    nLv.EnsureVisible()
                End If
            End If
            ListView1.Items(i).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Every view is dispatched here. If no view is checked, ListView2 keeps its
    ''' current contents. Errors, such as having no parent form, are swallowed.
    ''' </summary>
    Public Sub View_Checked()
        Try
            If ViewAll.Checked = True Then
                View_All()
            ElseIf ViewSelections.Checked = True Then
                View_SELS()
            ElseIf ViewCHMSTK.Checked = True Then
                View_CHM_STK()
            ElseIf ViewSlots_Sels_ChmStk.Checked = True Then
                View_Slots_Sels_ChmStk()
            ElseIf ViewSlotsWithSelectionsORCHMSTK.Checked = True Then
                View_Slots_Sels_OR_ChmStk()
            End If
            ' After ListView2 is rebuilt, non-device tabs refresh the parent's MyTChanger and
            ' MyChmStk.
            If Not DeviceSchedule Then
                If CType(Me.Parent.FindForm, Scheduler).MyTChanger IsNot Nothing Then
                    CType(Me.Parent.FindForm, Scheduler).MyTChanger.Refresh_Listview()
                End If
                If CType(Me.Parent.FindForm, Scheduler).MyChmStk IsNot Nothing Then
                    CType(Me.Parent.FindForm, Scheduler).MyChmStk.Refresh_Timeslots()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On the four models whose Level column is hidden at load, any column resize puts Level back
    ''' to width 0. flChanged blocks the nested event raised by that assignment, and errors such as
    ''' a missing parent Scheduler are ignored.
    ''' </summary>
    Private Sub ListView2_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListView2.ColumnWidthChanged
        Try
            If flChanged = False Then
                If CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2106" _
                    Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2206" _
                    Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2108" _
                    Or CType(Me.Parent.FindForm, Scheduler).MyMillSuite.DeviceModel = "2208" Then
                    flChanged = True
                    ListView2.Columns(2).Width = 0        'LEVEL column to zero
                    flChanged = False
                End If
            End If
        Catch ex As Exception
            Dim tint As Integer = 0
        End Try
    End Sub

    ''' <summary>
    ''' After a mouse release in ListView2, non-device tabs refresh MyTChanger only; MyChmStk is not
    ''' refreshed here.
    ''' </summary>
    Private Sub ListView2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseUp
        If Not DeviceSchedule Then
            If CType(Me.Parent.FindForm, Scheduler).MyTChanger IsNot Nothing Then
                CType(Me.Parent.FindForm, Scheduler).MyTChanger.Refresh_Listview()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the first tab shown by the Scheduler is maximized; clearing flFirstForm leaves later
    ''' tabs at their own window state.
    ''' </summary>
    Private Sub SchedList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not DeviceSchedule AndAlso CType(Me.Parent.FindForm, Scheduler).flFirstForm = True Then
            CType(Me.Parent.FindForm, Scheduler).flFirstForm = False

            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized     'makeing the mdi window state maximized changes the toolbar?
        End If
    End Sub

    Private Sub SchedList_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' Selects every row currently in ListView2, so a filtered view selects only the slots it
    ''' shows; ListView1 selection is not changed.
    ''' </summary>
    Public Sub SchedList_SelectAll()
        Dim lsvItem As ListViewItem = Nothing
        If ListView2.Items.Count > 0 Then
            For Each lsvItem In ListView2.Items
                lsvItem.Selected = True
            Next
        End If
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            SchedList_SelectAll()
        Catch Ex As Exception
        End Try
    End Sub

End Class
