' Downloads a device's title library over the MyMillCom link and writes it into one XML file per
' device serial (RootFileDir\serial.dtl). Get_Titles reads each flash bank as 65536 bytes in
' blocks of up to 256. Process_TitleBlock parses each library bank and is the only parser that can
' create the file, so it must run before Process_RecBlock and Process_SDBlock, which load that
' file and append to it. Get_Titles and Process_TitleBlock share fl_TitleFileCreated and
' fl_CatEndFound, while errors travel through MyMillCom.ErrorFlag and ErrorString. When the
' download finishes, the file is shown in a TitleList window. The rest of the class handles help,
' toolbar visibility saved to My.Settings, closing and saving MDI tabs, and refreshing the
' timeslot changer windows when the active child changes.
Imports System
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Xml
Imports System.Text
Imports System.Windows.Forms
Imports PrintList

Partial Public Class Scheduler
    Inherits System.Windows.Forms.Form

#Region " Private Variables "

#End Region

#Region "Get devices titles"

    ''' <summary>
    ''' Reports failure only by setting MyMillCom.ErrorFlag and ErrorString, not by a return value.
    ''' The caller must check those after it returns. The Finally block runs Stop_BackWorker on
    ''' every exit, including a cancel or an early Exit Sub.
    ''' </summary>
    Private Sub Get_Titles()
        Try
            Dim bank As Integer ' used to loop through the banks while downloading titles
            Dim byteadd As Integer
            Dim blocksize As Integer
            Dim wkstring As String
            bank = 0
            ' Nothing is read unless the unit enters slave mode. If it does not, "device not
            ' responding" is set only when no error is already recorded, so a more specific
            ' message from MyMillCom is kept.
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
                Dim dummy1 As Object = Nothing
                Dim dummy2 As System.EventArgs = Nothing
                ' The click handler is called directly, with Nothing as sender and event
                ' arguments.
                MyMillSuite.Get_Unknown_Configurations_Click(dummy1, dummy2)
                wkstring = Nothing
                byteadd = 0
                blocksize = 256
                Wait_Device_Ready()
                ' Both flags are shared with Process_TitleBlock. With fl_TitleFileCreated at
                ' False, the first parsed bank starts a new XML document instead of loading the
                ' old file. fl_CatEndFound becomes True when the parser reaches the library-info
                ' row, and that ends the bank loop.
                fl_CatEndFound = False
                fl_TitleFileCreated = False
                ' Reads banks from 0 up to DevicePBankBeg, excluding it, and stops early once the
                ' library-info row is found. For example, with DevicePBankBeg = 4 and that row in
                ' bank 1, only banks 0 and 1 are read.
                Do Until bank >= MyMillCom.DevicePBankBeg Or fl_CatEndFound = True
                    If MyMillCom.Set_Flash_Bank(bank) AndAlso MyMillCom.Set_Flash_Bank_Index(0) Then
                        UpdateStatus("uploading library bank " & (bank).ToString.Trim)
                        ' Each bank is read in chunks of min(256, bytes left), so a 65536-byte
                        ' bank takes 256 reads. Progress is byteadd / 65536 * 100; after 128
                        ' blocks byteadd is 32768, which reports 50.
                        Do Until byteadd >= 65536
                            ' DoEvents lets the UI repaint and process a cancel request between
                            ' device reads. The cancel flag is cleared before exiting so the next
                            ' download does not stop at once.
                            My.Application.DoEvents()
                            If fluserCancel2 Then
                                fluserCancel2 = False
                                Exit Sub
                            Else
                                blocksize = 65536 - byteadd
                                If blocksize > 256 Then
                                    blocksize = 256
                                End If
                                ' Blocks are joined into one string, and the parsers index it by
                                ' character offset.
                                wkstring += MyMillCom.Read_Block_from_Device(blocksize)
                                byteadd += blocksize
                                UpdateProgress1(System.Math.Abs(byteadd / 65536) * 100, True)
                            End If
                        Loop

                        ' Process_TitleBlock returns False when a bank holds neither an end row
                        ' nor the library-info row, and that is reported as a corrupt library.
                        If Not Process_TitleBlock(wkstring) Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting titles, library is corrupt"
                            Exit Sub
                        End If
                    Else
                        ' If Set_Flash_Bank already recorded an error, its message is kept. The
                        ' check after this If then exits.
                        If MyMillCom.ErrorFlag = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting bank"
                            Exit Sub
                        End If
                    End If
                    If MyMillCom.ErrorFlag Then
                        Exit Sub
                    End If
                    ' Resets the buffer, offset and block size so the next bank is parsed from an
                    ' empty string.
                    bank += 1
                    wkstring = ""
                    byteadd = 0
                    blocksize = 256
                Loop

                ' Running past the last bank without seeing the library-info row also counts as a
                ' corrupt library.
                If Not fl_CatEndFound Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed getting titles...library is corrupt"
                    Exit Sub
                End If
                wkstring = Nothing
                byteadd = 0
                blocksize = 256
                Wait_Device_Ready()
                'Process and save MM user recordings
                If MyMillCom.ErrorFlag = False Then
                    ' The user-recordings bank is read only when DeviceRecordOption is "Yes". It
                    ' is a single bank at DeviceUBankBeg, read the same way as the library banks.
                    If MyMillSuite.DeviceRecordOption = "Yes" Then
                        If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceUBankBeg) AndAlso MyMillCom.Set_Flash_Bank_Index(0) Then
                            UpdateStatus("uploading user recordings")
                            Do Until byteadd >= 65536
                                My.Application.DoEvents()
                                If fluserCancel2 Then
                                    fluserCancel2 = False
                                    Exit Sub
                                Else
                                    blocksize = 65536 - byteadd
                                    If blocksize > 256 Then
                                        blocksize = 256
                                    End If
                                    wkstring += MyMillCom.Read_Block_from_Device(blocksize)
                                    byteadd += blocksize
                                    UpdateProgress1(System.Math.Abs(byteadd / 65536) * 100, True)
                                End If
                            Loop
                            ' Process_RecBlock loads the .dtl file written by the title pass, so
                            ' this step must stay after the library loop.
                            If Not Process_RecBlock(wkstring) Then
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
                wkstring = Nothing
                byteadd = 0
                blocksize = 256
                Wait_Device_Ready()
                'If device supports sd cards process them
                If MyMillCom.ErrorFlag = False Then
                    ' Reads one byte at index 32644 of bank 255. A value from 1 to 6 selects the
                    ' bank DeviceSDBankBeg + value; for example, 2 reads DeviceSDBankBeg + 2. Any
                    ' other value skips the SD titles without an error.
                    If MyMillCom.DeviceSDFATOption Then
                        Dim wkstring3 As String = Nothing
                        Dim mybytes() As Byte
                        If MyMillCom.Set_Flash_Bank(255) Then
                            UpdateMainStatus("Busy...")
                            If MyMillCom.Set_Flash_Bank_Index(32644) Then
                                wkstring3 = MyMillCom.Read_Block_from_Device(1)
                                If wkstring3 = "" Then
                                    MyMillCom.ErrorFlag = True
                                    MyMillCom.ErrorString = "failed reading"
                                    Exit Sub
                                End If
                            Else
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed setting index"
                                Exit Sub
                            End If
                            ' Turns the one-character string back into its byte so its value can
                            ' be compared.
                            mybytes = System.Text.Encoding.Default.GetBytes(wkstring3)
                            If mybytes(0) > 0 And mybytes(0) < 7 Then
                                If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceSDBankBeg + mybytes(0)) AndAlso MyMillCom.Set_Flash_Bank_Index(0) Then
                                    UpdateStatus("uploading sd titles")
                                    Do Until byteadd >= 65536
                                        My.Application.DoEvents()
                                        If fluserCancel2 Then
                                            fluserCancel2 = False
                                            Exit Sub
                                        Else
                                            blocksize = 65536 - byteadd
                                            If blocksize > 256 Then
                                                blocksize = 256
                                            End If
                                            wkstring += MyMillCom.Read_Block_from_Device(blocksize)
                                            byteadd += blocksize
                                            UpdateProgress1(System.Math.Abs(byteadd / 65536) * 100, True)
                                        End If
                                    Loop
                                    ' SD failures set the error but do not exit, unlike the
                                    ' earlier passes. The title form below still opens from the
                                    ' file as saved so far.
                                    If Not Process_SDBlock(wkstring) Then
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
                        Else
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting bank"
                            Exit Sub
                        End If
                    End If
                End If
                ' Also reached when ErrorFlag was already set before the recording and SD steps.
                ' In that case those steps are skipped, but the form still opens.
                UpdateStatus("loading titles")
                Open_Device_Title_Form()
                Wait_Device_Ready()
            Else
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If
        Catch ex As Exception
            ' Exceptions rethrown by the Process_ functions arrive here as well as device errors.
            MyMillSuite.Exception_Handler(ex)
            Stop_BackWorker()
        Finally
            Stop_BackWorker()
        End Try

    End Sub

    ''' <summary>
    ''' Parses the user-recordings bank. It holds a table of 5-character entries from offset 0 and
    ''' 20-character titles from offset 10240. Each entry whose first byte has bit &amp;H4 set is
    ''' appended to the existing .dtl file as a RecSelection named 8000 + index. For example, entry
    ''' 3 is read at 15–19, its title at 10300–10319, and it is named "8003". It returns True unless
    ''' an exception is thrown.
    ''' </summary>
    Private Function Process_RecBlock(ByVal str As String) As Boolean
        Try
            Dim rowstart As Integer
            Dim rowend As Integer
            Dim fl_Complete As Boolean
            Dim fl_SaveOK As Boolean
            Dim addrow As Boolean
            Dim elemParent As XmlElement
            Dim elemX As XmlElement
            Dim celem As XmlElement
            Dim recndx As Integer
            Dim tempstr As String
            Dim elemtext As String
            Dim wknbytes() As Byte
            Dim myxmldoc As XmlDocument
            rowstart = 0
            rowend = 65536
            fl_Complete = False
            myxmldoc = New XmlDocument
            ' With no resolver, Load does not fetch external resources referenced by the file.
            myxmldoc.XmlResolver = Nothing
            addrow = False
            fl_SaveOK = False
            Dim mrecodcount As Integer
            UpdateStatus("processing user recordings")
            ' The file must already exist. Process_TitleBlock creates it on the first bank.
            myxmldoc.Load(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            recndx = 0
            celem = myxmldoc.Item("LibraryTitles")
            ' The first two characters of DeviceModel are read as a number to set the entry limit.
            ' For example, "21…" gives 1024 and "30…" gives 2000. Non-numeric characters make
            ' ToInt16 throw, and the exception is rethrown to Get_Titles.
            mrecodcount = If(System.Convert.ToInt16(MyMillCom.DeviceModel.Substring(0, 2)) <= 21, 1024, 2000)
            Do Until fl_Complete = True
                tempstr = Nothing
                elemtext = Nothing
                If recndx < mrecodcount Then
                    tempstr = str.Substring(recndx * 5, 5)
                    ' An entry starting with 255 is skipped and the next entry is handled in the
                    ' same pass. Two such entries in a row end the scan. For example, if only
                    ' entry 4 starts with 255, entry 5 is processed next; if entries 4 and 5 both
                    ' do, parsing stops.
                    If tempstr.Chars(0) = Chr(255) Then
                        recndx += 1
                        tempstr = str.Substring(recndx * 5, 5)
                        If tempstr.Chars(0) = Chr(255) Then
                            Exit Do
                        End If
                    End If
                    wknbytes = System.Text.Encoding.Default.GetBytes(tempstr)
                    ' Only entries with bit &H4 of their first byte set produce an element. Other
                    ' entries just advance the index.
                    If (wknbytes(0) And &H4) > 0 Then
                        elemtext = str.Substring(10240 + (recndx * 20), 20)
                        ' A title slot starting with 255 is saved as "Untitled". Otherwise the 20
                        ' characters are kept untrimmed.
                        If elemtext.Chars(0) = Chr(255) Then
                            elemtext = "Untitled"
                        End If
                        elemX = myxmldoc.CreateElement("RecSelection")
                        celem.AppendChild(elemX)

                        elemParent = myxmldoc.CreateElement("Name")
                        elemParent.InnerText = System.Convert.ToString(8000 + recndx)
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Type")
                        elemParent.InnerText = "User Recordings"
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Random")
                        elemParent.InnerText = "NA"
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Title")
                        elemParent.InnerText = elemtext
                        elemX.AppendChild(elemParent)
                    End If
                    ' The index advances for included and skipped entries alike, so entry
                    ' positions and names stay aligned with the table.
                    recndx += 1
                Else
                    fl_Complete = True
                End If
            Loop
            If Not System.IO.Directory.Exists(Globals.MyGlobals.RootFileDir) Then
                System.IO.Directory.CreateDirectory(Globals.MyGlobals.RootFileDir)
            End If
            myxmldoc.Save(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            Return True
        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Parses the SD title bank as 54-character rows starting at offset 108. A row starting with a
    ''' space is skipped. A row starting with 255 ends the scan and allows the save. Any other row
    ''' becomes an SDSelection with Name from characters 0–3 and Title from the fields at 12 and 32.
    ''' If the rows run out without a 255 row, nothing is saved and False is returned.
    ''' </summary>
    Private Function Process_SDBlock(ByVal str As String) As Boolean
        Try
            Dim rowstart As Integer
            Dim rowend As Integer
            Dim fl_Complete As Boolean
            Dim fl_SaveOK As Boolean
            Dim elemParent As XmlElement
            Dim elemX As XmlElement
            Dim celem As XmlElement
            Dim mystring As String
            Dim ttitle As String
            Dim myxmldoc As XmlDocument
            rowstart = 108
            rowend = 65536
            fl_Complete = False
            mystring = Nothing
            ttitle = Nothing
            myxmldoc = New XmlDocument
            myxmldoc.XmlResolver = Nothing
            fl_SaveOK = False
            myxmldoc.Load(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            celem = myxmldoc.Item("LibraryTitles")
            Do While fl_Complete = False
                ' At most 1211 rows fit, because 108 + 1211 * 54 = 65502 and one more row would
                ' end past 65536.
                If rowstart + 54 <= rowend Then
                    mystring = str.Substring(rowstart, 54)
                    rowstart += 54
                    ' Here a leading space only skips the row. In Process_TitleBlock it starts the
                    ' library-info rows.
                    If mystring.Substring(0, 1) = " " Then
                        ' eof block
                    ElseIf mystring.Substring(0, 1) = Chr(255) Then
                        fl_SaveOK = True
                        fl_Complete = True
                    Else
                        elemX = myxmldoc.CreateElement("SDSelection")
                        celem.AppendChild(elemX)

                        elemParent = myxmldoc.CreateElement("Name")
                        elemParent.InnerText = mystring.Substring(0, 4)
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Type")
                        elemParent.InnerText = "SD User Titles"
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Random")
                        elemParent.InnerText = "NA"
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Title")
                        ' The Title joins two 20-character fields, each trimmed, with a space
                        ' between them. For example, "Song" and "Singer" give "Song Singer". An
                        ' empty second field leaves a trailing space, which the final Trim
                        ' removes.
                        ttitle = mystring.Substring(12, 20)
                        ttitle = ttitle.Trim
                        ttitle += " "
                        ttitle += mystring.Substring(32, 20)
                        ttitle = ttitle.Trim
                        elemParent.InnerText = ttitle
                        elemX.AppendChild(elemParent)

                    End If
                Else
                    fl_Complete = True
                End If
                ' Progress follows the row offset, so a scan that stops early stays below 100
                ' until the save sets it to 100.
                UpdateProgress1(System.Math.Abs(rowstart / 65536) * 100, True)
            Loop
            If fl_SaveOK Then
                If Not System.IO.Directory.Exists(Globals.MyGlobals.RootFileDir) Then
                    System.IO.Directory.CreateDirectory(Globals.MyGlobals.RootFileDir)
                End If
                myxmldoc.Save(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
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

    ''' <summary>
    ''' Parses one library bank into Selection elements. On the first call, marked by
    ''' fl_TitleFileCreated, it builds a new document with a LibraryTitles root and starts at offset
    ''' 108. Later calls load the saved file and parse from offset 0. The scan ends at the
    ''' library-info row, which also sets fl_CatEndFound, or at a row starting with 255. It returns
    ''' False when neither appears before the data runs out.
    ''' </summary>
    Private Function Process_TitleBlock(ByVal str As String) As Boolean
        Try
            Dim rowstart As Integer
            Dim rowend As Integer
            Dim fl_Complete As Boolean
            Dim fl_SaveOK As Boolean
            Dim elemParent As XmlElement
            Dim elemX As XmlElement
            Dim celem As XmlElement
            Dim mystring As String
            Dim ttitle As String
            Dim myxmldoc As XmlDocument
            rowstart = 108
            rowend = 65536
            fl_Complete = False
            mystring = Nothing
            ttitle = Nothing
            myxmldoc = New XmlDocument
            myxmldoc.XmlResolver = Nothing
            fl_SaveOK = False
            If Not fl_TitleFileCreated Then
                UpdateStatus("processing titles")
                myxmldoc.RemoveAll()
                ' Writes the XML declaration first, then the single LibraryTitles root that the
                ' other parsers look up with Item.
                myxmldoc.AppendChild(myxmldoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
                celem = myxmldoc.CreateElement("LibraryTitles")
                myxmldoc.AppendChild(celem)
                fl_TitleFileCreated = True
            Else
                ' Only the first bank skips its first 108 characters. Later banks are read as rows
                ' from the start.
                rowstart = 0
                myxmldoc.Load(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                celem = myxmldoc.Item("LibraryTitles")
            End If
            Do While fl_Complete = False
                If rowstart + 54 <= rowend Then
                    mystring = str.Substring(rowstart, 54)
                    rowstart += 54
                    If mystring.Substring(0, 1) = " " Then
                        elemX = myxmldoc.CreateElement("LibraryInfo")
                        celem.AppendChild(elemX)

                        elemParent = myxmldoc.CreateElement("Library")
                        elemParent.InnerText = mystring.Substring(12, 40)
                        elemX.AppendChild(elemParent)

                        If rowstart + 54 <= rowend Then 'Line 2 of Copyright
                            mystring = str.Substring(rowstart, 54)
                            rowstart += 54
                            mystring = mystring.Substring(12, 40)
                            mystring = mystring.Trim
                            mystring += " "
                        Else
                            mystring = "Not Available"
                        End If
                        If rowstart + 54 <= rowend Then 'Line 3 of Copyright
                            ttitle = str.Substring(rowstart, 54)
                            rowstart += 54
                            mystring += ttitle.Substring(12, 40)
                            mystring = mystring.Trim
                        End If

                        elemParent = myxmldoc.CreateElement("Copyright")
                        elemParent.InnerText = mystring
                        elemX.AppendChild(elemParent)

                        If rowstart + 54 <= rowend Then
                            mystring = str.Substring(rowstart, 54)
                            rowstart += 54
                            mystring = mystring.Substring(12, 40)
                        Else
                            mystring = "Not Available"
                        End If
                        mystring = mystring.Trim
                        elemParent = myxmldoc.CreateElement("WebAddress")
                        elemParent.InnerText = mystring
                        elemX.AppendChild(elemParent)

                        fl_Complete = True
                        fl_SaveOK = True
                        ' Shared with Get_Titles. Setting it stops the bank loop there, so banks
                        ' after the info row are never read.
                        fl_CatEndFound = True
                    ElseIf mystring.Substring(0, 1) = Chr(255) Then
                        fl_SaveOK = True
                        fl_Complete = True
                    Else
                        elemX = myxmldoc.CreateElement("Selection")
                        celem.AppendChild(elemX)

                        elemParent = myxmldoc.CreateElement("Name")
                        elemParent.InnerText = mystring.Substring(0, 4)
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Type")
                        ' Type and Random are stored as the raw 2 and 6 characters, without
                        ' trimming.
                        elemParent.InnerText = mystring.Substring(4, 2)
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Random")
                        elemParent.InnerText = mystring.Substring(6, 6)
                        elemX.AppendChild(elemParent)

                        elemParent = myxmldoc.CreateElement("Title")
                        ttitle = mystring.Substring(12, 20)
                        ttitle = ttitle.Trim
                        ttitle += " "
                        ttitle += mystring.Substring(32, 20)
                        ttitle = ttitle.Trim
                        elemParent.InnerText = ttitle
                        elemX.AppendChild(elemParent)

                    End If
                Else
                    fl_Complete = True
                End If
                UpdateProgress1(System.Math.Abs(rowstart / 65536) * 100, True)
            Loop
            If fl_SaveOK Then
                If Not System.IO.Directory.Exists(Globals.MyGlobals.RootFileDir) Then
                    System.IO.Directory.CreateDirectory(Globals.MyGlobals.RootFileDir)
                End If
                ' Overwrites the device file. On the first bank this drops any titles saved by an
                ' earlier download.
                myxmldoc.Save(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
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
#End Region

#Region "Open Device Title Form"

    ''' <summary>
    ''' Closes any open TitleList and opens a new one for the device file. The window gets two
    ''' flags: recording support, taken from MyMillCom.DeviceRecordOption, and SD titles, true when
    ''' MyMillSuite.DeviceSDFatOpt is not 0. When TitlesOnTop is set, Show(Me) makes the scheduler
    ''' its owner, so it stays above the main window.
    ''' </summary>
    Private Sub Open_Device_Title_Form()
        If Not (MyDevTitles Is Nothing) Then
            MyDevTitles.Close()
        End If
        Dim mycloned As Boolean = False
        Dim mysdtitleexist As Boolean = False
        If MyMillCom.DeviceRecordOption = "Yes" Then mycloned = True
        If MyMillSuite.DeviceSDFatOpt <> 0 Then mysdtitleexist = True
        MyDevTitles = New TitleList(Globals.MyGlobals.RootFileDir & "\" & MyMillSuite.DeviceSerial & ".dtl", MyMillCom.DeviceVoice, mycloned, mysdtitleexist, MyMillSuite.Devicemodel)
        If My.Settings.TitlesOnTop = True Then
            MyDevTitles.Show(Me)
        Else
            MyDevTitles.Show()
        End If

    End Sub

#End Region

#Region " Help Menu's "

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            ' Opens the application's help file at a fixed topic id. Failures, such as a missing
            ' help file, appear in a message box instead of being thrown.
            Help.ShowHelp(Me, Application.StartupPath & Globals.MyGlobals.HelpFilePath, HelpNavigator.TopicId, "340")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutSC.ShowDialog()
    End Sub

#End Region

#Region " Viewable Menu Items "

    'File Strip Viewable
    Private Sub ViewFileToolStripMenuItem1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewFileToolStripMenuItem1.CheckStateChanged
        ' Shows or hides the file toolbar to match the check state and saves the setting at once
        ' so it lasts across restarts. The three handlers below follow the same pattern for their
        ' strips.
        If ViewFileToolStripMenuItem1.Checked = True Then
            FileStrip.Visible = True
            My.Settings.ViewFileStrip = True
        Else
            FileStrip.Visible = True
            FileStrip.Visible = False
            My.Settings.ViewFileStrip = False
        End If
        My.Settings.Save()
    End Sub

    'Edit Strip Viewable
    Private Sub ViewEditToolStripMenuItem1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewEditToolStripMenuItem1.CheckStateChanged
        ' Same pattern for the edit toolbar and the ViewEditStrip setting.
        If ViewEditToolStripMenuItem1.Checked = True Then
            EditStrip.Visible = True
            My.Settings.ViewEditStrip = True
        Else
            EditStrip.Visible = True
            EditStrip.Visible = False
            My.Settings.ViewEditStrip = False
        End If
        My.Settings.Save()
    End Sub

    'Device Strip Viewable
    Private Sub ViewDeviceToolStripMenuItem_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDeviceToolStripMenuItem.CheckStateChanged
        ' Same pattern for the device toolbar and the ViewDeviceStrip setting.
        If ViewDeviceToolStripMenuItem.Checked = True Then
            DeviceStrip.Visible = True
            My.Settings.ViewDeviceStrip = True
        Else
            DeviceStrip.Visible = True
            DeviceStrip.Visible = False
            My.Settings.ViewDeviceStrip = False
        End If
        My.Settings.Save()
    End Sub

    'Exit Strip Viewable
    Private Sub ViewToolStripExitItem_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripExitItem.CheckStateChanged
        ' Same pattern for the exit toolbar and the ViewExitStrip setting.
        If ViewToolStripExitItem.Checked = True Then
            ExitStrip.Visible = True
            My.Settings.ViewExitStrip = True
        Else
            ExitStrip.Visible = True
            ExitStrip.Visible = False
            My.Settings.ViewExitStrip = False
        End If
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Unchecks all four toolbar items. Each change fires that item's CheckStateChanged handler,
    ''' which hides the strip and saves the setting. Items already unchecked raise no event.
    ''' </summary>
    Private Sub AllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllToolStripMenuItem.Click
        ViewFileToolStripMenuItem1.Checked = False
        ViewEditToolStripMenuItem1.Checked = False
        ViewDeviceToolStripMenuItem.Checked = False
        ViewToolStripExitItem.Checked = False
    End Sub

    ''' <summary>
    ''' Checks all four items, and through their handlers shows every toolbar and saves each
    ''' setting.
    ''' </summary>
    Private Sub ShowAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolStripMenuItem.Click
        ViewFileToolStripMenuItem1.Checked = True
        ViewEditToolStripMenuItem1.Checked = True
        ViewDeviceToolStripMenuItem.Checked = True
        ViewToolStripExitItem.Checked = True
    End Sub

    Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomizeToolStripMenuItem.Click
        MyOptions.ShowDialog()
    End Sub

#End Region

#Region " Tab Strip Close "

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' Closes only the active tab, through the SchedList form's own Close_Tab. The cast fails
        ' if the active tab holds any other form type.
        CType(TabStrip1.ActiveTab.Form, SchedList).Close_Tab()
    End Sub

    ''' <summary>
    ''' Asks first and closes nothing on Cancel. After Yes, the prompt helper has already saved and
    ''' closed each other modified tab, and this loop closes the rest without saving. After No,
    ''' every other tab is closed and its changes are discarded.
    ''' </summary>
    Private Sub CloseOtherTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseOtherTabsToolStripMenuItem.Click
        Dim activeform As Form = TabStrip1.ActiveTab.Form
        Dim formx As Form
        Dim mydialogresult As DialogResult
        mydialogresult = Ask_User_to_Save_ALL_But_Active_Files()
        If Not mydialogresult = Windows.Forms.DialogResult.Cancel Then
            For Each formx In Me.MdiChildren
                If Not (activeform Is formx) Then
                    CType(formx, SchedList).Close_Tab_NoSave()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the save prompt for all tabs. On Yes, it saves each child whose caption ends in "*"
    ''' and closes it. The first failed save returns Cancel and leaves later tabs untouched, while
    ''' unmodified tabs stay open. No returns without saving, and any other answer counts as Cancel.
    ''' </summary>
    Private Function Ask_User_to_Save_ALL_Files() As DialogResult
        Dim myMsg As New SListPrompt(Me, True)
        Dim myreturnvalue As DialogResult
        myreturnvalue = myMsg.ShowDialog
        If myreturnvalue = Windows.Forms.DialogResult.Yes Then
            For Each formx As Form In MdiChildren
                If formx.Text.EndsWith("*") Then
                    If Not CType(formx, SchedList).Save_Schedule() Then
                        Return Windows.Forms.DialogResult.Cancel
                    Else
                        CType(formx, SchedList).Close_Tab_NoSave()
                    End If
                End If
            Next
            Return Windows.Forms.DialogResult.Yes
        ElseIf myreturnvalue = Windows.Forms.DialogResult.No Then
            Return Windows.Forms.DialogResult.No
        Else
            Return Windows.Forms.DialogResult.Cancel
        End If
    End Function

    ''' <summary>
    ''' Same as Ask_User_to_Save_ALL_Files, but the active tab is neither saved nor closed. False is
    ''' passed to SListPrompt for this variant.
    ''' </summary>
    Private Function Ask_User_to_Save_ALL_But_Active_Files() As DialogResult
        Dim myMsg As New SListPrompt(Me, False)
        Dim myreturnvalue As DialogResult
        myreturnvalue = myMsg.ShowDialog
        If myreturnvalue = Windows.Forms.DialogResult.Yes Then
            Dim activeform As Form = TabStrip1.ActiveTab.Form
            For Each formx As Form In MdiChildren
                If Not (activeform Is formx) Then
                    If formx.Text.EndsWith("*") Then
                        If Not CType(formx, SchedList).Save_Schedule() Then
                            Return Windows.Forms.DialogResult.Cancel
                        Else
                            CType(formx, SchedList).Close_Tab_NoSave()
                        End If
                    End If
                End If
            Next
            Return Windows.Forms.DialogResult.Yes
        ElseIf myreturnvalue = Windows.Forms.DialogResult.No Then
            Return Windows.Forms.DialogResult.No
        Else
            Return Windows.Forms.DialogResult.Cancel
        End If
    End Function

    ''' <summary>
    ''' Runs only when at least one schedule tab is open. The dialog result is not used, so a cancel
    ''' or a failed save just stops the save loop.
    ''' </summary>
    Private Sub SaveAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSaveAll.Click, SaveAllToolStripMenuItem.Click
        If MdiChildren.Length > 0 Then
            Ask_User_to_Save_ALL_Files()
        End If
    End Sub
#End Region

#Region " MDI Child ChangeTimeSlot Refresh "

    ''' <summary>
    ''' Each change of the active MDI child refreshes the open changer windows so they match the
    ''' newly active schedule.
    ''' </summary>
    Private Sub Scheduler_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        Update_Changers()
    End Sub

    ''' <summary>
    ''' Refreshes whichever changer windows are open and puts the active child's caption in the
    ''' timeslot window's title. Any exception is swallowed, including one when no child is active
    ''' and ActiveMdiChild is Nothing.
    ''' </summary>
    Private Sub Update_Changers()
        Try
            If Not MyTChanger Is Nothing Then
                MyTChanger.Refresh_Listview()
            End If
            If Not MyChmStk Is Nothing Then
                MyChmStk.Text = "Change Timeslot(s) - " & Me.ActiveMdiChild.Text
                MyChmStk.Refresh_Timeslots()
            End If
        Catch ex As Exception
            'dont puke if spurious updates here
        End Try
    End Sub

#End Region

End Class
