' Reads the unit's title catalog over the device link, stores it as an XML file named after the
' device serial, and lists one chosen series in ListView2. Get_Titles reads each library flash
' bank in 256-byte chunks into one string. Process_TitleBlock turns each bank into XML: the first
' bank's call creates the file and later banks append to it, until a library-info record sets
' fl_CatEndFound. User recordings and SD card titles are read the same way and appended by
' Process_RecBlock and Process_SDBlock, which load and resave that same file. Afterwards the
' series combo box is refilled and reselected, and Load_Title_File lists the selected series.
' fluserCancel2 is the shared cancel signal for every read loop and for Wait_Device_Ready.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports Globals

Partial Public Class PerMemCal
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared As Object, so with Option Strict Off members such as DeviceSerial,
    ''' DeviceRecordOption and Exception_Handler are bound late and checked only at run time.
    ''' </summary>
    Public MyMillSuite As Object 'MillSuite.Operate

    'local instance data declarations

    Private Sub GetTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetTitlesToolStripMenuItem.Click
        ' strTask is set before Start_BackWorker runs. Get_Titles then runs synchronously in this
        ' handler and calls Stop_BackWorker in its Finally block. The two calls after it refresh
        ' the selection and the list from whatever file and lookup Get_Titles left behind.
        strTask = "Get Titles"
        Start_BackWorker()
        UpdateMainStatus("Getting titles...")
        Get_Titles()
        cmbTitleTextSet()
        Load_Title_File()
    End Sub

    ''' <summary>
    ''' Fills the title lookup with the series the unit offers; cmbTitleTextSet then selects one.
    ''' </summary>
    Private Sub Set_Title_Lookup()
        Try
            cmbTitle_Lookup.Items.Clear()
            ' The record option is passed as a Boolean by comparing it with "Yes". Any exception
            ' here is swallowed and leaves the list empty, and cmbTitleTextSet then selects
            ' nothing.
            cmbTitle_Lookup.Items.AddRange(Title_Series(MyMillCom.DeviceVoice, MyMillCom.DeviceModel, MyMillSuite.DeviceRecordOption = "Yes", CBool(MyMillCom.DeviceSDFATOption)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects again the series last chosen (cmbTitleText), or the first when the list lacks it.
    ''' </summary>
    Private Sub cmbTitleTextSet()
        ' The Count guard matters because setting SelectedIndex to 0 on an empty list would throw;
        ' FindStringExact returns -1 when not found, which Math.Max turns into 0.
        If cmbTitle_Lookup.Items.Count > 0 Then cmbTitle_Lookup.SelectedIndex = Math.Max(0, cmbTitle_Lookup.FindStringExact(cmbTitleText))
    End Sub

    ''' <summary>
    ''' Fires only on a user choice, not on the programmatic SelectedIndex change in
    ''' cmbTitleTextSet, so remembering the text here is what lets a later refresh reselect it.
    ''' </summary>
    Private Sub cmbTitle_Lookup_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTitle_Lookup.SelectionChangeCommitted
        cmbTitleText = cmbTitle_Lookup.SelectedItem
        Load_Title_File()
    End Sub

    ''' <summary>
    ''' Lists in ListView2 the titles of the chosen series from the unit's title file.
    ''' </summary>
    Private Sub Load_Title_File()
        Try
            UnSortLists2()
            ' Reads <RootFileDir>\<DeviceSerial>.dtl, the file written by the Process_ functions,
            ' and filters it by the combo box text. If the file is missing or unreadable, the
            ' exception goes to Exception_Handler.
            Load_Titles(ListView2, MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl", cmbTitle_Lookup.Text)
        Catch ex As Exception
            MyMillSuite.Exception_Handler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Polls the unit by calling Set_Device_Status to refresh DeviceStatus. If ErrorFlag is already
    ''' set, it returns after a single status check. DoEvents lets the cancel flag be set from the
    ''' UI while it waits.
    ''' </summary>
    Private Sub Wait_Device_Ready()
        'Check to make sure device is ready
        MyMillCom.Set_Device_Status()
        Do While Not (MyMillCom.DeviceStatus = "Ready" Or MyMillCom.ErrorFlag)
            ' The wait ends on Ready, on an error or on a confirmed cancel, which it consumes.
            My.Application.DoEvents()
            If fluserCancel2 Then fluserCancel2 = False : Exit Do
            MyMillCom.Set_Device_Status()
        Loop
    End Sub


    ''' <summary>
    ''' Order matters here: the library banks must be parsed first, because only Process_TitleBlock
    ''' creates the .dtl file that the user-recording and SD steps then load and append to. Every
    ''' Exit Sub still reaches the Finally block, but it skips Set_Title_Lookup, and Normal_Mode
    ''' unless the user cancelled.
    ''' </summary>
    Private Sub Get_Titles()
        Try
            Dim bnk As Integer
            Dim indx As Integer
            Dim cnt As Integer
            ' Nothing values are passed straight to Get_Unknown_Configurations_Click, so that
            ' handler must not rely on its sender or event arguments.
            Dim e As System.EventArgs = Nothing
            Dim sender As Object = Nothing
            Dim str As String

            bnk = 0

            ' The error text is set only if no earlier error is recorded, so a more specific
            ' ErrorString from the slave-mode call is kept.
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = False Then
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
                Exit Sub
            End If

            MyMillSuite.Get_Unknown_Configurations_Click(sender, e)
            str = Nothing

            indx = 0

            cnt = 256

            Wait_Device_Ready()

            fl_CatEndFound = False
            fl_TitleFileCreated = False

            ' Library banks run from 0 up to, but not including, DevicePBankBeg. The loop also
            ' stops as soon as a bank ends in the library-info record.
            Do While bnk < MyMillCom.DevicePBankBeg And fl_CatEndFound = False

                If MyMillCom.Set_Flash_Bank(bnk) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                    UpdateStatus("uploading library bank " & bnk.ToString.Trim)

                    ' Each bank is 65536 bytes. Because 65536 is a multiple of 256, cnt is always
                    ' 256 here, so a bank takes 256 reads.
                    Do While indx < &H10000
                        My.Application.DoEvents()
                        If fluserCancel2 = True Then
                            fluserCancel2 = False
                            Normal_Mode()
                            Exit Sub
                        End If
                        cnt = &H10000 - indx
                        If cnt > 256 Then
                            cnt = 256
                        End If
                        ' The bank is built up as one string, and the Process_ functions cut it by
                        ' fixed offsets up to 65536. If a read returns fewer characters, Substring
                        ' throws and the exception reaches the Catch below.
                        str = str & MyMillCom.Read_Block_from_Device(cnt)
                        indx = indx + cnt
                        ' Integer progress percentage, e.g. after the first read 256/65536*100 =
                        ' 0.39 rounds to 0, and after the last read 65536/65536*100 = 100.
                        UpdateProgress1(CInt(System.Math.Abs(indx / &H10000) * 100), True)
                    Loop

                    ' Process_TitleBlock returns False when the bank holds neither the
                    ' library-info record nor a 0xFF terminator before its end.
                    If Process_TitleBlock(str) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed getting titles, library is corrupt"
                        Exit Sub
                    End If
                Else
                    ' If ErrorFlag was already set, no new text is written and control falls to
                    ' the check below, which exits.
                    If MyMillCom.ErrorFlag = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting bank"
                        Exit Sub
                    End If
                End If

                If MyMillCom.ErrorFlag = True Then
                    Exit Sub
                End If

                ' Reset before the next bank so its data is not appended to the previous bank's
                ' string.
                bnk = bnk + 1
                str = ""
                indx = 0
                cnt = 256

            Loop

            ' Reached when every library bank was read without meeting the library-info record, so
            ' the catalog is incomplete.
            If fl_CatEndFound = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed getting titles...library is corrupt"
                Exit Sub
            End If

            str = Nothing
            indx = 0
            cnt = 256

            Wait_Device_Ready()

            '**'First get the user (ip listen and recording) titles And save to file
            If MyMillCom.ErrorFlag = False Then
                ' Recording titles live in a single bank starting at DeviceUBankBeg.
                ' Process_RecBlock loads the .dtl written above, so this step cannot run before
                ' the library step.
                If MyMillSuite.DeviceRecordOption = "Yes" Then
                    '**'Set first bank of user recordings
                    If MyMillCom.Set_Flash_Bank(CInt(MyMillCom.DeviceUBankBeg)) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                        UpdateStatus("uploading user recordings")
                        Do While indx < &H10000
                            My.Application.DoEvents()
                            If fluserCancel2 = True Then
                                fluserCancel2 = False
                                Normal_Mode()
                                Exit Sub
                            End If
                            cnt = &H10000 - indx
                            If cnt > 256 Then
                                cnt = 256
                            End If
                            str = str & MyMillCom.Read_Block_from_Device(cnt)
                            indx = indx + cnt
                            UpdateProgress1(CInt(System.Math.Abs(indx / &H10000) * 100), True)

                        Loop

                        If Process_RecBlock(str) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting user recordings"
                            Exit Sub
                        End If

                    Else
                        If MyMillCom.ErrorFlag = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting user bank"
                            Exit Sub
                        End If
                    End If

                End If
            End If

            str = Nothing
            indx = 0
            cnt = 256

            Wait_Device_Ready()

            '**Get Titles from SD Card---if present******************
            If MyMillCom.ErrorFlag = False Then
                If CBool(MyMillCom.DeviceSDFATOption) = True Then

                    Dim strX As String = Nothing

                    ' The SD step first reads one byte at bank &HFF, index &H7F84. Only values 1
                    ' to 6 are used, as an offset added to DeviceSDBankBeg; e.g. a byte of 2
                    ' selects bank DeviceSDBankBeg + 2.
                    If MyMillCom.Set_Flash_Bank(&HFF) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting bank"
                        Exit Sub
                    End If

                    UpdateMainStatus("Busy...")
                    If Not MyMillCom.Set_Flash_Bank_Index(&H7F84) Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting index"
                        Exit Sub
                    End If
                    strX = MyMillCom.Read_Block_from_Device(1)
                    If strX = "" Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed reading"
                        Exit Sub
                    End If

                    ' Encoding.Default converts the one-character read back to its byte value so
                    ' it can be range-checked numerically.
                    Dim byt2() As Byte = System.Text.Encoding.Default.GetBytes(strX)
                    If byt2(0) > 0 And byt2(0) < 7 Then '...if sd card present Then get the bank pointer from the first titles bank
                        'Get the Sd titles and save them
                        If MyMillCom.Set_Flash_Bank(CInt(MyMillCom.DeviceSDBankBeg + byt2(0))) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                            UpdateStatus("uploading sd titles")
                            Do While indx < &H10000
                                My.Application.DoEvents()
                                If fluserCancel2 = True Then
                                    fluserCancel2 = False
                                    Normal_Mode()
                                    Exit Sub
                                End If
                                cnt = &H10000 - indx
                                If cnt > 256 Then
                                    cnt = 256
                                End If
                                str = str & MyMillCom.Read_Block_from_Device(cnt)
                                indx = indx + cnt
                                UpdateProgress1(CInt(System.Math.Abs(indx / &H10000) * 100), True)
                            Loop

                            ' Unlike the earlier steps, a failure here does not exit. The lookup
                            ' is still rebuilt and Normal_Mode still runs, with ErrorFlag left
                            ' set.
                            If Process_SDBlock(str) = False Then
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed getting sd titles"
                            End If

                        Else
                            If MyMillCom.ErrorFlag = False Then
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed setting sd bank"
                            End If
                        End If
                    End If
                End If
            End If

            ' Reached only if no earlier step exited. The combo box is refilled from the saved
            ' file's series here, and the click handler reselects it afterwards.
            Set_Title_Lookup()
            Wait_Device_Ready()
            Normal_Mode()
            ClearStatus()

        Catch ex As Exception
            ' Exceptions rethrown by the Process_ functions, including Substring and XML errors,
            ' end up here.
            MyMillSuite.Exception_Handler(ex)
            Stop_BackWorker()
        Finally
            Stop_BackWorker()
        End Try

    End Sub

    ''' <summary>
    ''' Scans 5-byte status entries from offset 0 of the recording bank. An entry whose first byte
    ''' has the 4 bit set becomes a RecSelection named 8000 plus its index. Its 20-byte title sits
    ''' at 10240 + 20 × index. The function returns True whenever it finishes without an exception.
    ''' </summary>
    Private Function Process_RecBlock(ByVal str As String) As Boolean
        Try
            Dim indx As Integer
            Dim cnt As Integer
            Dim fl_FileComplete As Boolean
            Dim fl_FileCreated As Boolean

            Dim element As XmlElement
            Dim element2 As XmlElement
            Dim root As XmlElement
            Dim xmldoc As XmlDocument
            Dim ent_cnt As Integer
            Dim max_ent_cnt As Integer

            indx = 0
            cnt = 65536
            fl_FileComplete = False
            xmldoc = New XmlDocument
            fl_FileCreated = False
            UpdateStatus("processing user recordings")
            xmldoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            ent_cnt = 0
            max_ent_cnt = 1024
            ' Uses the first two characters of the model as a number, e.g. "25" gives 25 > 21, so
            ' 2000 entries are scanned. Status offsets then reach 10000 and title offsets reach
            ' 10240 + 1999 × 20 + 20 = 50220, both inside the bank. A non-numeric prefix throws.
            If CInt(Convert.ToInt16(MyMillCom.DeviceModel.Substring(0, 2))) > 21 Then
                max_ent_cnt = 2000 'gets the disk and tape entries
            End If
            root = xmldoc("LibraryTitles")

            While fl_FileComplete = False

                Dim sel_str As String = Nothing
                Dim sel_str2 As String = Nothing

                If ent_cnt < max_ent_cnt Then
                    sel_str = str.Substring(ent_cnt * 5, 5)
                    ' A single entry starting with 0xFF is skipped and the next one is used
                    ' instead. Two 0xFF entries in a row end the scan early.
                    If sel_str(0) = Chr(255) Then
                        ent_cnt = ent_cnt + 1
                        sel_str = str.Substring(ent_cnt * 5, 5)
                        If sel_str(0) = Chr(255) Then
                            Exit While
                        End If
                    End If
                    Dim byt2() As Byte = System.Text.Encoding.Default.GetBytes(sel_str)
                    ' Bit test on the first status byte, e.g. 0x05 And 4 = 4 includes the entry,
                    ' while 0x03 And 4 = 0 skips it.
                    If (byt2(0) And 4) > 0 Then
                        sel_str2 = str.Substring(10240 + (ent_cnt * 20), 20)

                        ' A title whose first byte is 0xFF is treated as not set.
                        If sel_str2(0) = Chr(255) Then
                            sel_str2 = "Untitled"
                        End If
                        element = xmldoc.CreateElement("RecSelection")
                        root.AppendChild(element)
                        element2 = xmldoc.CreateElement("Name")
                        ' Entry index 3, for example, is stored with the name "8003".
                        element2.InnerText = Convert.ToString(8000 + ent_cnt)
                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Type")
                        element2.InnerText = "User Recordings"

                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Random")
                        element2.InnerText = "NA"
                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Title")
                        element2.InnerText = (sel_str2)
                        element.AppendChild(element2)
                    End If
                    ent_cnt = ent_cnt + 1

                Else
                    fl_FileComplete = True
                End If
            End While
            If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
            End If
            ' Overwrites the .dtl file with the library titles plus the appended RecSelection
            ' nodes.
            xmldoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")

            Return True

        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Function

    Private Function Process_SDBlock(ByVal str As String) As Boolean
        Try
            Dim indx As Integer
            Dim cnt As Integer
            Dim fl_FileComplete As Boolean
            Dim fl_FileCreated As Boolean
            Dim str_trk As String
            Dim element As XmlElement
            Dim element2 As XmlElement
            Dim strTitle As String
            Dim xmldoc As XmlDocument
            Dim root As XmlElement

            ' Records are 54 bytes long and start at offset &H6C = 108. The last record fitting
            ' the bank starts at 108 + 1210 × 54 = 65448 and ends at 65502, so at most 1211
            ' records are read.
            indx = &H6C
            cnt = &H10000
            fl_FileComplete = False
            str_trk = Nothing
            xmldoc = New XmlDocument
            fl_FileCreated = False
            xmldoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            root = xmldoc("LibraryTitles")

            While fl_FileComplete = False

                If indx + 54 <= cnt Then
                    str_trk = str.Substring(indx, 54)
                    indx = indx + 54

                    ' Records starting with a space are skipped. GoTo get_next jumps past the rest
                    ' of the branch but still updates progress.
                    If str_trk.Substring(0, 1) = " " Then
                        GoTo get_next
                    Else
                        ' Only a 0xFF terminator marks the block as complete. Running off the end
                        ' of the bank without one returns False without saving, and Get_Titles
                        ' then reports the error.
                        If str_trk.Substring(0, 1) = Chr(&HFF) Then
                            fl_FileCreated = True
                            fl_FileComplete = True
                        Else
                            element = xmldoc.CreateElement("SDSelection")
                            root.AppendChild(element)
                            element2 = xmldoc.CreateElement("Name")
                            element2.InnerText = str_trk.Substring(0, 4)
                            element.AppendChild(element2)
                            element2 = xmldoc.CreateElement("Type")
                            element2.InnerText = "SD User Titles"

                            element.AppendChild(element2)
                            element2 = xmldoc.CreateElement("Random")
                            element2.InnerText = "NA"
                            element.AppendChild(element2)
                            element2 = xmldoc.CreateElement("Title")
                            ' The title joins two 20-character fields, bytes 12–31 and 32–51, each
                            ' trimmed, e.g. "Artist" + " " + "Song".
                            strTitle = str_trk.Substring(12, 20)
                            strTitle = strTitle.Trim
                            strTitle = strTitle & " "
                            strTitle = strTitle & str_trk.Substring(32, 20)
                            strTitle = strTitle.Trim
                            element2.InnerText = (strTitle)
                            element.AppendChild(element2)
                        End If
                    End If
                Else
                    fl_FileComplete = True
                End If
get_next:
                UpdateProgress1(CInt(System.Math.Abs(indx / &H10000) * 100), True)
            End While

            If fl_FileCreated = True Then
                If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                    System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
                End If

                xmldoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                UpdateProgress1(100, False)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Function

    Private Function Process_TitleBlock(ByVal str As String) As Boolean
        Try
            Dim indx As Integer
            Dim cnt As Integer
            Dim fl_FileComplete As Boolean
            Dim fl_FileCreated As Boolean
            Dim sel_str As String = Nothing
            Dim sel_str2 As String = Nothing
            Dim str_trk As String
            Dim element As XmlElement
            Dim element2 As XmlElement
            Dim strTitle As String
            Dim xmldoc As XmlDocument
            Dim root As XmlElement

            indx = &H6C
            cnt = &H10000
            fl_FileComplete = False
            str_trk = Nothing
            xmldoc = New XmlDocument
            fl_FileCreated = False
            ' The first call of a Get_Titles run starts a new document, discarding any old file
            ' content, and reads from offset 108. Later banks load the saved file and read from
            ' offset 0, so 65536/54 gives 1213 whole records.
            If fl_TitleFileCreated = False Then
                UpdateStatus("processing titles")
                xmldoc.RemoveAll()
                ' Writes the XML declaration, marking the file as UTF-8.
                xmldoc.AppendChild(xmldoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
                root = xmldoc.CreateElement("LibraryTitles")
                xmldoc.AppendChild(root)
                fl_TitleFileCreated = True
            Else
                indx = 0
                xmldoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                root = xmldoc("LibraryTitles")
            End If

            While fl_FileComplete = False

                If indx + 54 <= cnt Then
                    str_trk = str.Substring(indx, 54)
                    indx = indx + 54

                    If str_trk.Substring(0, 1) = " " Then
                        'Copy Rights and WebAddress
                        element = xmldoc.CreateElement("LibraryInfo")
                        root.AppendChild(element)
                        element2 = xmldoc.CreateElement("Library")

                        element2.InnerText = str_trk.Substring(12, 40)

                        element.AppendChild(element2)

                        If indx + 54 <= cnt Then
                            str_trk = str.Substring(indx, 54)
                            indx = indx + 54
                            sel_str = str_trk.Substring(12, 40)
                            sel_str = sel_str.Trim
                            sel_str = sel_str & " "
                        Else
                            sel_str = "Not Available"
                        End If
                        If indx + 54 <= cnt Then
                            sel_str2 = str.Substring(indx, 54)
                            indx = indx + 54
                            sel_str = sel_str & sel_str2.Substring(12, 40)
                            sel_str = sel_str.Trim
                        End If
                        element2 = xmldoc.CreateElement("Copyright")
                        element2.InnerText = (sel_str)
                        element.AppendChild(element2)

                        If indx + 54 <= cnt Then
                            str_trk = str.Substring(indx, 54)
                            indx = indx + 54

                            sel_str = str_trk.Substring(12, 40)
                        Else
                            sel_str = "Not Available"
                        End If
                        sel_str = sel_str.Trim
                        element2 = xmldoc.CreateElement("WebAddress")
                        element2.InnerText = (sel_str)
                        element.AppendChild(element2)
                        fl_FileComplete = True
                        fl_FileCreated = True
                        ' This is the only place fl_CatEndFound is set, which is what stops the
                        ' bank loop in Get_Titles.
                        fl_CatEndFound = True

                    ElseIf str_trk.Substring(0, 1) = Chr(&HFF) Then
                        fl_FileCreated = True
                        fl_FileComplete = True
                    Else
                        ' An ordinary record becomes a Selection: name is bytes 0–3, type is bytes
                        ' 4–5, the Random field is bytes 6–11, and the title is built like the SD
                        ' titles.
                        element = xmldoc.CreateElement("Selection")
                        root.AppendChild(element)
                        element2 = xmldoc.CreateElement("Name")
                        element2.InnerText = str_trk.Substring(0, 4)
                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Type")
                        element2.InnerText = str_trk.Substring(4, 2)

                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Random")
                        element2.InnerText = str_trk.Substring(6, 6)
                        element.AppendChild(element2)
                        element2 = xmldoc.CreateElement("Title")
                        strTitle = str_trk.Substring(12, 20)

                        strTitle = strTitle.Trim
                        strTitle = strTitle & " "
                        strTitle = strTitle & str_trk.Substring(32, 20)
                        strTitle = strTitle.Trim
                        element2.InnerText = (strTitle)
                        element.AppendChild(element2)
                    End If
                Else
                    fl_FileComplete = True

                End If

                UpdateProgress1(CInt(System.Math.Abs(indx / &H10000) * 100), True)
            End While
            ' The file is saved after every bank, so each later call of this function and the
            ' recording and SD steps always load the latest content.
            If fl_FileCreated = True Then
                If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                    System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
                End If

                xmldoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                UpdateProgress1(100, False)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Function


End Class
