Imports Globals
Imports TempoTranspose

Partial Public Class OneTimeEvents
    Inherits System.Windows.Forms.Form

#Region "Device"
    ''' <summary>
    ''' Where the events go in the unit. It keeps its Annual and One Time events in bytes 0-7167 of
    ''' the annual schedule bank (DeviceASchBank; Backup saves that span under this name). The code
    ''' leaves the place of the one-time events open, so they take the plainest one: the second
    ''' half, from OTEINDEX, one OTERECLEN-byte record an event in list order (the tags Add builds:
    ''' year, month, day code, time (2), selection (2)), then FF.
    ''' </summary>
    Private Const OTEINDEX As Integer = 3584
    Private Const OTERECLEN As Integer = 7

    Private Sub PutOTEIntoDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PutOTEIntoDeviceToolStripMenuItem.Click
        If Check_for_Device() = False Then Exit Sub
        strTask = "Put Events into Device"
        If Confirm_User_Task(strTask, True) Then
            Start_BackWorker()
            UpdateMainStatus("Putting events...")
            Put_OTE()
        End If
    End Sub

    Private Sub GetOTEFromDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetOTEFromDeviceToolStripMenuItem.Click
        If Check_for_Device() = False Then Exit Sub
        strTask = "Get Events from Device"
        If Confirm_User_Task(strTask, False) Then
            Start_BackWorker()
            UpdateMainStatus("Getting events...")
            Get_OTE()
        End If
    End Sub

    ''' <summary>
    ''' Erasing clears the whole bank, so the annual events in front of the one-time events are read
    ''' first and written back with them.
    ''' </summary>
    Private Sub Put_OTE()
        Dim data As String = ""
        For Each item As ListViewItem In ListView1.Items
            For i As Integer = 0 To 4
                data &= item.SubItems(i).Tag
            Next
        Next
        Try
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
                data = Read_Events(OTEINDEX) & data & Chr(255)
                If MyMillCom.ErrorFlag = False AndAlso MyMillCom.Flash_Erase_Bank() Then
                    MyMillCom.Wait_Device_Ready()
                    If MyMillCom.Set_Flash_Bank_Index(0) Then
                        For i As Integer = 0 To data.Length - 1 Step 256
                            If MyMillCom.Write_Block_to_Device(Mid(data, i + 1, 256)) = False Then Exit For
                        Next
                    End If
                End If
                If MyMillCom.ErrorFlag = False Then Normal_Mode()
            End If
        Finally
            Stop_BackWorker()
        End Try
    End Sub

    ''' <summary>
    ''' The events read replace the list; the unit keeps no titles, so they come without.
    ''' </summary>
    Private Sub Get_OTE()
        Try
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
                Dim data As String = Read_Events(OTEINDEX + 500 * OTERECLEN)
                If MyMillCom.ErrorFlag = False Then
                    Normal_Mode()
                    File_New()
                    Dim i As Integer = OTEINDEX
                    Do While i + OTERECLEN <= data.Length AndAlso data(i) <> Chr(255)
                        Add_Device_Event(data.Substring(i, OTERECLEN))
                        i += OTERECLEN
                    Loop
                End If
            End If
        Finally
            Stop_BackWorker()
        End Try
    End Sub

    ''' <summary>Reads count bytes from the start of the annual schedule bank, which stays selected.</summary>
    Private Function Read_Events(ByVal count As Integer) As String
        Dim data As String = ""
        If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceASchBank) AndAlso MyMillCom.Set_Flash_Bank_Index(0) Then
            Do While data.Length < count And MyMillCom.ErrorFlag = False
                data &= MyMillCom.Read_Block_from_Device(Math.Min(256, count - data.Length))
            Loop
        End If
        Return data
    End Function

    ''' <summary>
    ''' Sets the entry boxes to one record of the unit, the values of their lists being the tags
    ''' (the hour byte holds the PM bit &amp;H20 over its BCD hour), and adds the event.
    ''' </summary>
    Private Sub Add_Device_Event(ByVal rec As String)
        ComboBox6.SelectedValue = Hex(Asc(rec(0)))
        ComboBox1.SelectedValue = Hex(Asc(rec(1)))
        ComboBox2.SelectedValue = rec(2).ToString
        ComboBox3.SelectedValue = "&H" & Hex(Asc(rec(3)) And &H1F)
        ComboBox4.SelectedValue = rec(4).ToString
        ComboBox5.SelectedIndex = IIf((Asc(rec(3)) And &H20) = 0, 0, 1)
        Add_Shown_Event("20" & Hex(Asc(rec(0))).PadLeft(2, "0"c), Hex(Asc(rec(5))).PadLeft(2, "0"c) & Hex(Asc(rec(6))).PadLeft(2, "0"c), "")
    End Sub
#End Region

#Region "Titles"
    Private Sub GetTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetTitlesToolStripMenuItem.Click
        If Check_for_Device() = False Then Exit Sub
        strTask = "Get Titles"
        If Confirm_User_Task(strTask, False) Then
            Start_BackWorker()
            UpdateMainStatus("Getting titles...")
            Get_Titles()
            Stop_BackWorker()
            Set_Title_Lookup()
            cmbTitleTextSet()
            Load_Title_File()
        End If
    End Sub

    ''' <summary>
    ''' Reads the unit's titles into RootFileDir\&lt;serial&gt;.dtl with the reader of Change Tempo
    ''' &amp; Transposition (003), whose title file this form shares; errors come through MyMillCom.
    ''' </summary>
    Private Sub Get_Titles()
        Using reader As New TempoTrans(MyMillCom, MyMillSuite)
            reader.Get_Titles()
        End Using
    End Sub

    Private Sub Set_Title_Lookup()
        Try
            cmbTitle_Lookup.Items.Clear()
            cmbTitle_Lookup.Items.AddRange(Title_Series(MyMillCom.DeviceVoice, MyMillCom.DeviceModel, MyMillSuite.DeviceRecordOption = "Yes", MyMillCom.DeviceSDFATOption = True))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Selects again the series last chosen, or the first.</summary>
    Private Sub cmbTitleTextSet()
        If cmbTitle_Lookup.Items.Count > 0 Then cmbTitle_Lookup.SelectedIndex = Math.Max(0, cmbTitle_Lookup.FindStringExact(cmbTitleText))
    End Sub

    Private Sub cmbTitle_Lookup_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTitle_Lookup.SelectionChangeCommitted
        cmbTitleText = cmbTitle_Lookup.SelectedItem
        Load_Title_File()
    End Sub

    Private Sub Load_Title_File()
        Try
            UnSortLists2()
            Load_Titles(ListView2, MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl", cmbTitle_Lookup.Text)
        Catch ex As Exception
            MyMillSuite.Exception_Handler(ex)
        End Try
    End Sub
#End Region

End Class
