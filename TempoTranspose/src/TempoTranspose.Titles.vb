' Uploads the title catalog from a connected unit and stores it as an XML file, named after the
' unit's serial, in the root file folder. It then shows the catalog through a series lookup and
' ListView2. Get_Titles reads each flash bank as one 65536-character string in 256-character reads
' and hands it to a parser: Process_TitleBlock for library banks, Process_RecBlock for the user
' recording bank and Process_SDBlock for the SD bank. Only Process_TitleBlock creates the file, on
' the first bank of a run, so it must run before the other two, which load the file and append to
' it. The shared flags fl_TitleFileCreated and fl_CatEndFound carry state from the parser back to
' the bank loop, and MyMillCom.ErrorFlag with ErrorString reports failure.
Option Strict Off
Option Explicit On

Imports System.xml
Imports MillCom
Imports Globals
Imports PrintList

Partial Public Class TempoTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole upload runs on the UI thread, so Get_Titles returns only when it is done or
    ''' cancelled. Only then is the lookup selected again and the list reloaded from the file it
    ''' wrote. Start_BackWorker here is paired with the Stop_BackWorker in the Finally block of
    ''' Get_Titles.
    ''' </summary>
    Private Sub GetTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetTitlesToolStripMenuItem.Click
        If Check_for_Device() = False Then Exit Sub
        strTask = "Get Titles"
        If Confirm_User_Task(strTask) = True Then
            Start_BackWorker()
            UpdateMainStatus("Getting titles...")
            Get_Titles()
            ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
            ' Load_Title_File has to be called directly on the next line.
            cmbTitleTextSet()
            Load_Title_File()
        End If
    End Sub

    ''' <summary>
    ''' Fills the title lookup with the series the unit offers; cmbTitleTextSet then selects one.
    ''' </summary>
    Private Sub Set_Title_Lookup()
        Try
            cmbTitle_Lookup.Items.Clear()
            ' Title_Series gets the voice and model, plus the record and SD options as Booleans.
            ' Any exception is swallowed, which can leave the list empty after Clear.
            cmbTitle_Lookup.Items.AddRange(Title_Series(MyMillCom.DeviceVoice, MyMillCom.DeviceModel, MyMillSuite.DeviceRecordOption = "Yes", MyMillCom.DeviceSDFATOption = True))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects again the series last chosen (cmbTitleText), or the first when the list lacks it.
    ''' </summary>
    Private Sub cmbTitleTextSet()
        ' FindStringExact returns -1 when the text is absent, and Math.Max turns that into 0. An
        ' empty list is left with no selection.
        If cmbTitle_Lookup.Items.Count > 0 Then cmbTitle_Lookup.SelectedIndex = Math.Max(0, cmbTitle_Lookup.FindStringExact(cmbTitleText))
    End Sub

    Private Sub cmbTitle_Lookup_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTitle_Lookup.SelectionChangeCommitted
        ' The choice is remembered so cmbTitleTextSet can select this series again after the next
        ' upload refills the list. This event is raised only for user choices.
        cmbTitleText = cmbTitle_Lookup.SelectedItem
        Load_Title_File()
    End Sub

    ''' <summary>
    ''' Lists in ListView2 the titles of the chosen series from the unit's title file.
    ''' </summary>
    Private Sub Load_Title_File()
        Try
            UnSortLists2()
            ' Reads the same serial-named .dtl file that the Process_ functions save, filtered by
            ' the series text now shown in the lookup.
            Load_Titles(ListView2, MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl", cmbTitle_Lookup.Text)
        Catch ex As Exception
            MyMillSuite.Exception_Handler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the library banks first, then the user recording bank if the record option is "Yes",
    ''' then one SD bank if the SD option is set, with a Wait_Device_Ready before each stage.
    ''' Failures set MyMillCom.ErrorFlag and ErrorString rather than throw. Each Exit Sub still
    ''' passes through Finally, so Stop_BackWorker runs on every path. Set_Title_Lookup is reached
    ''' only by runs that do not leave early; the cancel paths call Normal_Mode themselves.
    ''' </summary>
    Public Sub Get_Titles()

        Try
            Dim dev_bank As Integer = 0
            Dim blockIndex As Integer
            Dim subBlockLen As Integer
            Dim data As String
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = True Then
                Dim sender As Object = Nothing
                Dim e As System.EventArgs = Nothing
                ' The configuration handler is invoked directly, with Nothing for both sender and
                ' event args, before any bank is read.
                MyMillSuite.Get_Unknown_Configurations_Click(sender, e)
                data = vbNullString
                blockIndex = 0
                subBlockLen = 256
                Wait_Device_Ready()
                fl_CatEndFound = False
                fl_TitleFileCreated = False

                ' Walks banks 0 up to DevicePBankBeg - 1, reading one full 65536-character block
                ' from each. The loop stops early once Process_TitleBlock sets fl_CatEndFound on
                ' the catalog's library-info record.
                While dev_bank < MyMillCom.DevicePBankBeg And fl_CatEndFound = False        ' **** normal library & user bank
                    If MyMillCom.Set_Flash_Bank(dev_bank) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                        UpdateStatus("uploading library bank " & dev_bank.ToString.Trim)
                        ' **** read all titles into string
                        While blockIndex < 65536
                            ' DoEvents lets the cancel button set fluserCancel2 during the read.
                            ' The flag is cleared before leaving so the next run is not cancelled
                            ' at once. A cancelled run skips Set_Title_Lookup but not Normal_Mode.
                            My.Application.DoEvents()
                            If fluserCancel2 = True Then
                                fluserCancel2 = False
                                Normal_Mode()
                                Exit Sub
                            End If

                            ' Reads in chunks of at most 256 characters. Since 65536 is a multiple
                            ' of 256, the loop makes 256 reads and the last one is also 256 long.
                            subBlockLen = 65536 - blockIndex
                            If subBlockLen > 256 Then subBlockLen = 256
                            data = data + MyMillCom.Read_Block_from_Device(subBlockLen)
                            '**** update read from device progress bar ****
                            blockIndex = blockIndex + subBlockLen
                            ' Percentage of the block read so far. For example, after 128 reads
                            ' blockIndex is 32768, which gives 50.
                            UpdateProgress1(CInt(System.Math.Abs(blockIndex / 65536) * 100), True)
                        End While

                        ' False means this bank held neither a library-info record nor a Chr(255)
                        ' terminator anywhere within the block.
                        If Process_TitleBlock(data) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting titles, library is corrupt"
                            Exit Sub
                        End If

                    ElseIf MyMillCom.ErrorFlag = False Then
                        ' The generic message is set only when the bank calls have not already
                        ' flagged an error, so any ErrorString they set is kept.
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting bank"
                        Exit Sub
                    End If
                    ' Stops on an ErrorFlag set by anything during this bank before moving on to
                    ' the next one.
                    If MyMillCom.ErrorFlag = True Then
                        Exit Sub
                    End If
                    ' Resets for the next bank; data starts empty again, so each bank is parsed on
                    ' its own.
                    dev_bank = dev_bank + 1
                    data = ""
                    blockIndex = 0
                    subBlockLen = 256
                End While

                ' Running out of banks without meeting the library-info record means the catalog
                ' never reached its end.
                If fl_CatEndFound = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed getting titles...library is corrupt"
                    Exit Sub
                End If


                ' ***** get user recording titles if set ****
                data = vbNullString
                blockIndex = 0
                subBlockLen = 256
                Wait_Device_Ready()

                ' The record option is compared as the string "Yes", the same way as in
                ' Set_Title_Lookup.
                If MyMillCom.ErrorFlag = False AndAlso MyMillSuite.DeviceRecordOption = "Yes" Then
                    ' **** get user recording titles
                    If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceUBankBeg) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                        UpdateStatus("uploading user recordings")
                        ' **** read all titles into string
                        While blockIndex < 65536
                            My.Application.DoEvents()
                            If fluserCancel2 = True Then
                                fluserCancel2 = False
                                Normal_Mode()
                                Exit Sub
                            End If

                            ' Same chunked read as for the library banks: 256 reads of 256
                            ' characters.
                            subBlockLen = 65536 - blockIndex
                            If subBlockLen > 256 Then subBlockLen = 256
                            data = data + MyMillCom.Read_Block_from_Device(subBlockLen)
                            '**** update read from device progress bar ****
                            blockIndex = blockIndex + subBlockLen
                            UpdateProgress1(CInt(System.Math.Abs(blockIndex / 65536) * 100), True)
                        End While

                        ' Process_RecBlock appends to the file created during the bank loop. It
                        ' returns True unless it throws.
                        If Process_RecBlock(data) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting user recordings"
                            Exit Sub
                        End If

                    ElseIf MyMillCom.ErrorFlag = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting user bank"
                        Exit Sub
                    End If
                End If

                ' **** get sd library titles
                data = vbNullString
                blockIndex = 0
                subBlockLen = 256
                Dim spage As String
                Wait_Device_Ready()

                If MyMillCom.ErrorFlag = False Then
                    If MyMillCom.DeviceSDFATOption = True Then

                        spage = vbNullString

                        ' Bank 255 is selected and one character at index 32644 is read; the byte
                        ' value of that character picks which SD bank to read.
                        If MyMillCom.Set_Flash_Bank(255) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting bank"
                            Exit Sub
                        End If
                        UpdateMainStatus("Busy...")

                        If MyMillCom.Set_Flash_Bank_Index(32644) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting index"
                            Exit Sub
                        End If
                        spage = MyMillCom.Read_Block_from_Device(1)
                        If spage = "" Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed reading"
                            Exit Sub
                        End If
                        Dim sdbyte() As Byte
                        ' Converted with the system default code page to get the byte value of
                        ' that single character.
                        sdbyte = System.Text.Encoding.Default.GetBytes(spage)

                        ' Only values 1 through 6 are accepted. A value of 0 or anything above 6
                        ' skips the SD titles without setting an error.
                        If sdbyte(0) > 0 And sdbyte(0) < 7 Then

                            ' The bank number is DeviceSDBankBeg plus that value; a value of 2,
                            ' for example, reads bank DeviceSDBankBeg + 2.
                            If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceSDBankBeg + sdbyte(0)) = True AndAlso MyMillCom.Set_Flash_Bank_Index(0) = True Then
                                UpdateStatus("uploading sd titles")
                                ' **** read all titles into string
                                While blockIndex < 65536
                                    My.Application.DoEvents()
                                    If fluserCancel2 = True Then
                                        fluserCancel2 = False
                                        Normal_Mode()
                                        Exit Sub
                                    End If

                                    subBlockLen = 65536 - blockIndex
                                    If subBlockLen > 256 Then subBlockLen = 256
                                    data = data + MyMillCom.Read_Block_from_Device(subBlockLen)
                                    '**** update read from device progress bar ****
                                    blockIndex = blockIndex + subBlockLen
                                    UpdateProgress1(CInt(System.Math.Abs(blockIndex / 65536) * 100), True)
                                End While

                                ' Unlike the earlier stages, an SD failure does not exit, so
                                ' Set_Title_Lookup and Normal_Mode still run with ErrorFlag set.
                                If Process_SDBlock(data) = False Then
                                    MyMillCom.ErrorFlag = True
                                    MyMillCom.ErrorString = "failed getting sd titles"
                                End If

                            ElseIf MyMillCom.ErrorFlag = False Then
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed setting sd bank"
                            End If

                        End If
                    End If
                End If


                ' Rebuilds the series list from the device options once the file is complete.
                Set_Title_Lookup()
                Wait_Device_Ready()
                Normal_Mode()
                ClearStatus()
            Else
                ' Slave mode was not entered. Any message that Put_Unit_in_Slave_Mode set is kept.
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If

        Catch reason As System.Exception
            MyMillSuite.Exception_Handler(reason)
            Stop_BackWorker()

        Finally
            Stop_BackWorker()

        End Try

    End Sub


    ''' <summary>
    ''' Scans up to userstrcount 5-character entries at the start of the block. Each entry whose
    ''' first byte has bit value 4 set gets a RecSelection element, named 8000 plus its index, with
    ''' a 20-character title read from offset 10240 + index * 20. For example, index 3 reads its
    ''' entry at 15 and its title at 10300, and is named "8003". The file is always saved and True
    ''' returned; exceptions are passed on to Get_Titles.
    ''' </summary>
    Private Function Process_RecBlock(ByVal str As String) As Boolean

        Try
            Dim pagelen As Integer = 0
            Dim blocklen As Integer = 65536
            Dim flNoMoreTitles As Boolean = False
            Dim sdline As String
            Dim XmlDoc As New XmlDocument
            Dim fl_LibBegFound As Boolean = False
            Dim fl_RecFilefound As Boolean = False

            UpdateStatus("processing user recordings")
            ' Loads the file written during the library banks. XmlDocument.Load throws if that
            ' file is absent.
            XmlDoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")

            Dim ctr As Integer = 0
            Dim rectitle As String
            Dim reccatalog As XmlElement
            Dim XmlElem As XmlElement
            Dim node As XmlElement
            reccatalog = XmlDoc.Item("LibraryTitles")

            Dim userstrcount As Integer = 1024
            ' The first two characters of the model are parsed as a number, and above 21 the table
            ' is taken as 2000 entries. A model string that is not numeric there throws.
            If Convert.ToInt16(MyMillCom.DeviceModel.Substring(0, 2)) > 21 Then userstrcount = 2000

            While flNoMoreTitles = False
                sdline = vbNullString
                rectitle = vbNullString

                ' *****  get user recording title  ****
                If ctr < userstrcount Then

                    sdline = str.Substring(ctr * 5, 5)
                    ' A single Chr(255) entry is skipped and the next one is examined. Two such
                    ' entries in a row end the scan.
                    If sdline.Chars(0) = Chr(255) Then
                        ctr = ctr + 1
                        sdline = str.Substring(ctr * 5, 5)
                        If sdline.Chars(0) = Chr(255) Then Exit While
                    End If
                    Dim sdbyte() As Byte
                    sdbyte = System.Text.Encoding.Default.GetBytes(sdline)
                    If (sdbyte(0) And 4) > 0 Then
                        rectitle = str.Substring(10240 + (ctr * 20), 20)
                        ' A title slot whose first character is Chr(255) is stored as "Untitled".
                        If rectitle.Chars(0) = Chr(255) Then rectitle = "Untitled"
                        ' ***** pass recording title to xml file ****
                        XmlElem = XmlDoc.CreateElement("RecSelection")
                        reccatalog.AppendChild(XmlElem)

                        node = XmlDoc.CreateElement("Name")
                        node.InnerText = Convert.ToString(8000 + ctr)
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Type")
                        node.InnerText = "User Recordings"
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Random")
                        node.InnerText = "NA"
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Title")
                        node.InnerText = rectitle
                        XmlElem.AppendChild(node)
                    End If
                    ' Advances past the entry whether or not it produced a title.
                    ctr = ctr + 1
                Else
                    flNoMoreTitles = True
                End If

            End While

            ' *** Save xml file as non-compressed text    ****
            If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
            End If

            XmlDoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            Return True

        Catch reason As System.Exception
            ' Rethrown so the Catch in Get_Titles reports it through Exception_Handler.
            Throw reason

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Parses 54-character records from offset 108, using the same layout as library titles: a
    ''' four-character name at 0 and two 20-character halves at 12 and 32, trimmed and joined with
    ''' one space. Records that begin with a space are skipped, and one that begins with Chr(255)
    ''' ends the list. If no such terminator appears before 65536, the file is left unsaved and
    ''' False is returned.
    ''' </summary>
    Private Function Process_SDBlock(ByVal str As String) As Boolean

        Try
            Dim pagelen As Integer = 108
            Dim blocklen As Integer = 65536
            Const blocktitlelen As Integer = 54
            Dim flNoMoreTitles As Boolean = False
            Dim sdline As String = vbNullString
            Dim sdtitle As String = vbNullString
            Dim XmlDoc As New XmlDocument
            Dim fl_UserTitleSetfound As Boolean = False


            XmlDoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            Dim xmlcatalog As XmlElement
            Dim XmlElem As XmlElement
            Dim node As XmlElement

            ' ****** get sd titles ***
            ' *****  stuff into xml file   ******
            xmlcatalog = XmlDoc.Item("LibraryTitles")
            While flNoMoreTitles = False

                ' *****  get sd title  ****
                If (pagelen + blocktitlelen) <= blocklen Then

                    ' Record k starts at 108 + 54 * k. The last record that fits is k = 1210,
                    ' because 108 + 54 * 1211 + 54 is 65556, which exceeds 65536.
                    sdline = str.Substring(pagelen, blocktitlelen)
                    pagelen = pagelen + blocktitlelen
                    If sdline.Substring(0, 1) = " " Then
                        ' **** library info line, nothing to add
                    ElseIf sdline.Substring(0, 1) = Chr(255) Then
                        fl_UserTitleSetfound = True
                        flNoMoreTitles = True
                    Else
                        ' ***** pass sd title to xml file ****
                        XmlElem = XmlDoc.CreateElement("SDSelection")
                        xmlcatalog.AppendChild(XmlElem)

                        node = XmlDoc.CreateElement("Name")
                        node.InnerText = sdline.Substring(0, 4)
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Type")
                        node.InnerText = "SD User Titles"
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Random")
                        node.InnerText = "NA"
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Title")
                        ' For example, halves "Song A" and "Part 2", padded with spaces, give
                        ' "Song A Part 2". The outer Trim also drops the extra space when the
                        ' second half is blank.
                        sdtitle = sdline.Substring(12, 20)
                        sdtitle = sdtitle.Trim()
                        sdtitle = sdtitle + " "
                        sdtitle = sdtitle + sdline.Substring(32, 20)
                        sdtitle = sdtitle.Trim()
                        node.InnerText = sdtitle
                        XmlElem.AppendChild(node)
                    End If

                Else
                    flNoMoreTitles = True
                End If

                ' **** update progress bar
                UpdateProgress1(CInt(System.Math.Abs(pagelen / 65536) * 100), True)


            End While

            ' *** Save xml file as non-compressed text    ****
            If fl_UserTitleSetfound = True Then
                If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                    System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
                End If

                XmlDoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                UpdateProgress1(100, False)
                Return True

            Else
                Return False

            End If


        Catch reason As System.Exception
            Throw reason

        Finally

        End Try


    End Function

    ''' <summary>
    ''' Parses one library bank. On the first bank of a run it starts a new XmlDocument with a
    ''' LibraryTitles root and skips the first 108 characters; on later banks it loads the saved
    ''' file and parses from 0. Each 54-character record becomes a Selection, a record that begins
    ''' with Chr(255) ends this bank, and one that begins with a space starts the closing
    ''' library-info group. The file is saved and True returned only when one of those two endings
    ''' is met.
    ''' </summary>
    Private Function Process_TitleBlock(ByVal str As String) As Boolean

        Try

            Dim pagelen As Integer = 108
            Dim blocklen As Integer = 65536
            Const blocktitlelen As Integer = 54
            Dim flNoMoreTitles As Boolean = False
            Dim sdline As String = vbNullString
            Dim sdtitle As String = vbNullString
            Dim XmlDoc As New XmlDocument
            Dim fl_UserTitleSetfound As Boolean = False

            Dim xmlcatalog As XmlElement

            ' *******  Create Library Title Catalog *********
            If fl_TitleFileCreated = False Then
                UpdateStatus("processing titles")
                XmlDoc.RemoveAll()

                XmlDoc.AppendChild(XmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))

                xmlcatalog = XmlDoc.CreateElement("LibraryTitles")
                XmlDoc.AppendChild(xmlcatalog)
                ' Read by later banks in the same run. Get_Titles clears this flag before its bank
                ' loop, so each upload rebuilds the file from scratch.
                fl_TitleFileCreated = True
            Else
                ' Later banks have no 108-character lead-in and begin directly with a record.
                pagelen = 0
                XmlDoc.Load(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                xmlcatalog = XmlDoc.Item("LibraryTitles")
            End If

            Dim XmlElem As XmlElement
            Dim node As XmlElement

            ' ****** get library & song titles ***
            ' *****  stuff into xml file   ******
            While flNoMoreTitles = False

                If (pagelen + blocktitlelen) <= blocklen Then

                    sdline = str.Substring(pagelen, blocktitlelen)
                    pagelen = pagelen + blocktitlelen
                    If sdline.Substring(0, 1) = " " Then
                        ' **** pass library bip titles to new xml file
                        XmlElem = XmlDoc.CreateElement("LibraryInfo")
                        xmlcatalog.AppendChild(XmlElem)

                        node = XmlDoc.CreateElement("Library")
                        node.InnerText = sdline.Substring(12, 40)
                        XmlElem.AppendChild(node)

                        If (pagelen + blocktitlelen) <= blocklen Then
                            sdline = str.Substring(pagelen, blocktitlelen)
                            pagelen = pagelen + blocktitlelen
                            sdline = sdline.Substring(12, 40)
                            sdline = sdline.Trim()
                            sdline = sdline + " "
                        Else
                            ' If the block ends before the group is complete, the field is stored
                            ' as "Not Available".
                            sdline = "Not Available"
                        End If

                        If (pagelen + blocktitlelen) <= blocklen Then
                            sdtitle = str.Substring(pagelen, blocktitlelen)
                            pagelen = pagelen + blocktitlelen
                            sdline = sdline + sdtitle.Substring(12, 40)
                            sdline = sdline.Trim()
                        End If

                        node = XmlDoc.CreateElement("Copyright")
                        node.InnerText = sdline
                        XmlElem.AppendChild(node)


                        ' *** get web address ***
                        If (pagelen + blocktitlelen) <= blocklen Then
                            sdline = str.Substring(pagelen, blocktitlelen)
                            pagelen = pagelen + blocktitlelen
                            sdline = sdline.Substring(12, 40)
                        Else
                            sdline = "Not Available"
                        End If

                        sdline = sdline.Trim()
                        node = XmlDoc.CreateElement("WebAddress")
                        node.InnerText = sdline
                        XmlElem.AppendChild(node)

                        flNoMoreTitles = True
                        fl_UserTitleSetfound = True
                        ' Shared flag that stops the bank loop in Get_Titles.
                        fl_CatEndFound = True

                    ElseIf sdline.Substring(0, 1) = Chr(255) Then
                        ' This ends the bank's titles but not the catalog, so Get_Titles goes on
                        ' to read the next bank.
                        fl_UserTitleSetfound = True
                        flNoMoreTitles = True
                    Else
                        ' ***** pass title to xml file ****
                        XmlElem = XmlDoc.CreateElement("Selection")
                        xmlcatalog.AppendChild(XmlElem)

                        node = XmlDoc.CreateElement("Name")
                        ' Fixed columns: name in 0 to 3, type in 4 and 5, the Random field in 6 to
                        ' 11, and the title halves at 12 and 32.
                        node.InnerText = sdline.Substring(0, 4)
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Type")
                        node.InnerText = sdline.Substring(4, 2)
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Random")
                        node.InnerText = sdline.Substring(6, 6)
                        XmlElem.AppendChild(node)

                        node = XmlDoc.CreateElement("Title")
                        sdtitle = sdline.Substring(12, 20)
                        sdtitle = sdtitle.Trim()
                        sdtitle = sdtitle + " "
                        sdtitle = sdtitle + sdline.Substring(32, 20)
                        sdtitle = sdtitle.Trim()
                        node.InnerText = sdtitle
                        XmlElem.AppendChild(node)
                    End If

                Else
                    flNoMoreTitles = True
                End If

                ' **** update progress bar
                UpdateProgress1(CInt(System.Math.Abs(pagelen / 65536) * 100), True)


            End While

            ' *** Save xml file as non-compressed text    ****
            If fl_UserTitleSetfound = True Then
                If System.IO.Directory.Exists(MyGlobals.RootFileDir) = False Then
                    System.IO.Directory.CreateDirectory(MyGlobals.RootFileDir)
                End If

                XmlDoc.Save(MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                UpdateProgress1(100, False)
                Return True

            Else
                Return False

            End If


        Catch reason As System.Exception
            Throw reason

        Finally

        End Try

    End Function
End Class
