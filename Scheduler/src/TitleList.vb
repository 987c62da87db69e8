' Shows the titles stored in a device's XML title file, filtered by a category chosen in
' cmbTitle_Lookup, whose choices depend on the voice, model and option flags given to the
' constructor. On Load the combo is filled first, then Load_Title_File rebuilds ListView1 from the
' file; it runs again whenever the category changes. Clicking a column header cycles ascending,
' descending and original order. The original order is kept by tagging rows and storing copies in
' listview1Save, and UnSortLists discards that state whenever the rows are rebuilt. The window
' also keeps its place in the shared MyScheduler.ZOrder array, which Ctrl+Tab rotates, and prints
' or previews the list through PrintList using the settings held in PrintSettings.
Imports System.IO
Imports System.Xml
Imports common.Basic
Imports PrintList

Public Class TitleList
    Dim DevSchStr As String = ""
    ''' <summary>
    ''' These fields hold the constructor arguments; the read-only properties below expose all but
    ''' the model, which only Set_Title_Lookup reads.
    ''' </summary>
    Dim _FileandPath As String = ""
    Dim _DevVoice As String = "???"
    Dim _DevRecOpt As Boolean = False
    Dim _DevSDOpt As Boolean = False
    Dim _DevModel As String = ""

    ''' <summary>
    ''' Shared by page setup, the print dialog, printing and preview, so a choice made in either
    ''' dialog applies to every later print or preview from this window.
    ''' </summary>
    Dim PrintSettings As New System.Drawing.Printing.PrinterSettings

    ReadOnly Property FileandPath() As String
        Get
            Return _FileandPath
        End Get
    End Property

    ReadOnly Property DeviceVoice() As String
        Get
            Return _DevVoice
        End Get
    End Property

    ReadOnly Property RecordOption() As Boolean
        Get
            Return _DevRecOpt
        End Get
    End Property

    ReadOnly Property SDOption() As Boolean
        Get
            Return _DevSDOpt
        End Get
    End Property

    Public Sub New(ByVal tFileandPath As String, ByVal tVoice As String, ByVal tRecOpt As Boolean, ByVal tSDOpt As Boolean, ByVal tModel As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _FileandPath = tFileandPath
        _DevVoice = tVoice
        _DevRecOpt = tRecOpt
        _DevSDOpt = tSDOpt
        _DevModel = tModel

        ' ReDim with an upper bound equal to the old length grows the array by one slot and keeps
        ' its entries; the old front form moves to the new last slot and this window takes the
        ' front. Example: [A, B] becomes [A, B, Nothing], then [A, B, A], then [Me, B, A].
        ReDim Preserve MyScheduler.ZOrder(0 To MyScheduler.ZOrder.Length)
        MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = MyScheduler.ZOrder(0)
        MyScheduler.ZOrder(0) = Me
    End Sub

    ''' <summary>
    ''' Rebuilds ZOrder with this window first and the other entries behind it in their previous
    ''' relative order, e.g. [A, Me, B] becomes [Me, A, B], then focuses the front; any exception is
    ''' ignored.
    ''' </summary>
    Private Sub _Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            Dim tZOrder((MyScheduler.ZOrder.Length - 1)) As Form
            Dim z As Integer
            Dim ni As Integer = 1

            ' With a single entry this window is already first, so the array is left as it is.
            If MyScheduler.ZOrder.Length > 1 Then
                tZOrder(0) = Me
                For z = 0 To (MyScheduler.ZOrder.Length - 1)
                    If MyScheduler.ZOrder(z) IsNot Me Then
                        tZOrder(ni) = MyScheduler.ZOrder(z)
                        ni = ni + 1
                    End If
                Next
                MyScheduler.ZOrder = tZOrder
                MyScheduler.ZOrder(0).Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies every other entry, in order, into an array one slot shorter and focuses the new
    ''' front, e.g. [Me, A, B] becomes [A, B] and A gets focus. When this window was the only entry
    ''' the new array is empty, and the exception from the Focus call is absorbed by the empty
    ''' Catch.
    ''' </summary>
    Private Sub _FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim tZOrder((MyScheduler.ZOrder.Length - 2)) As Form
            Dim ni As Integer = 0
            Dim z As Integer
            For z = 0 To (MyScheduler.ZOrder.Length - 1)
                If MyScheduler.ZOrder(z) IsNot Me Then
                    tZOrder(ni) = MyScheduler.ZOrder(z)
                    ni = ni + 1
                End If
            Next
            MyScheduler.ZOrder = tZOrder
            MyScheduler.ZOrder(0).Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Tab rotates ZOrder one step left, so the front window goes last and the next one is
    ''' focused: [A, B, C] becomes [B, C, A]. The rotation is skipped while MyScheduler.flActive is
    ''' True, and every key release clears that flag, so it holds back at most one Ctrl+Tab.
    ''' </summary>
    Private Sub _KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If Not MyScheduler.flActive Then
                If e.Control AndAlso e.KeyCode = Keys.Tab Then
                    Dim Current As Form = MyScheduler.ZOrder(0)
                    Dim z As Integer
                    If MyScheduler.ZOrder.Length > 1 Then
                        For z = 0 To (MyScheduler.ZOrder.Length - 2)
                            MyScheduler.ZOrder(z) = MyScheduler.ZOrder(z + 1)
                        Next
                        MyScheduler.ZOrder((MyScheduler.ZOrder.Length - 1)) = Current
                    End If
                    MyScheduler.ZOrder(0).Focus()
                End If
            End If
            MyScheduler.flActive = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TitleList_FormClsing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' A blank path or a missing file leaves the form empty and its caption unchanged. Otherwise
    ''' the combo must be filled first, because Load_Title_File reads its selected item to decide
    ''' which nodes become rows.
    ''' </summary>
    Private Sub TitleListLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If FileandPath = "" Then
                Return
            End If
            If (Not System.IO.File.Exists(FileandPath)) Then
                Return
            End If

            Me.Text = ExtractFilename(FileandPath) & " (Current Device Titles)"

            ' Setting SelectedIndex inside Set_Title_Lookup raises
            ' cmbTitle_Lookup_SelectedIndexChanged, which also loads the file, so the rows are
            ' built there and again by the next call.
            Set_Title_Lookup()
            Load_Title_File()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Delegate Sub Set_Title_LookupDelegate()
    ''' <summary>
    ''' When called from another thread it re-enters itself on the UI thread through Invoke, since
    ''' the combo may only be changed there.
    ''' </summary>
    Private Sub Set_Title_Lookup()
        If Me.InvokeRequired = True Then
            Dim d As New Set_Title_LookupDelegate(AddressOf Set_Title_Lookup)
            Try
                Me.Invoke(d)

            Catch ex As Exception
                Throw ex
            End Try
        Else
            Try
                cmbTitle_Lookup.BeginUpdate()
                cmbTitle_Lookup.Items.Clear()

                ' The first matching branch decides the categories. The model-specific M10 test
                ' comes before the general M-series test, and a model of "Unknown" is only
                ' consulted for voices that none of the earlier branches name.
                If DeviceVoice = "B1" Then
                    cmbTitle_Lookup.Items.Add("Full Carillon Music")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf DeviceVoice = "C1" Then
                    cmbTitle_Lookup.Items.Add("Chime and Harp Music")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf (DeviceVoice = "M10" AndAlso ((_DevModel = "2111") Or (_DevModel = "2211") Or (_DevModel = "2112") Or (_DevModel = "2212"))) Then
                    cmbTitle_Lookup.Items.Add("Chime and Harp Music")
                    cmbTitle_Lookup.Items.Add("Full Carillon Music")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf (DeviceVoice = "M6" Or DeviceVoice = "M8" Or DeviceVoice = "M3" Or DeviceVoice = "M10" Or DeviceVoice = "M12") Then
                    cmbTitle_Lookup.Items.Add("Chime and Harp Music")
                    cmbTitle_Lookup.Items.Add("Full Carillon Music")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf DeviceVoice = "BC" Then
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf DeviceVoice = "BC+" Then
                    ' Load_Title_File filters Music Library exactly like Chime and Harp Music.
                    cmbTitle_Lookup.Items.Add("Music Library")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                ElseIf _DevModel = "Unknown" Then
                    cmbTitle_Lookup.Items.Add("Chime and Harp Music")
                    cmbTitle_Lookup.Items.Add("Bell Ringing/Special")
                Else
                    ' No filter in Load_Title_File matches this entry, so selecting it leaves the
                    ' list empty.
                    cmbTitle_Lookup.Items.Add("Unknown Voice")
                End If

                ' Optional categories are appended after the voice categories, so index 0 is
                ' always a voice category.
                If RecordOption Then cmbTitle_Lookup.Items.Add("User Recordings")
                If SDOption Then cmbTitle_Lookup.Items.Add("SD User Titles")

                ' Every branch above adds at least one item, so index 0 always exists; selecting
                ' it raises the SelectedIndexChanged handler.
                cmbTitle_Lookup.SelectedIndex = 0
                cmbTitle_Lookup.EndUpdate()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reloads the rows for the new category, then runs the same original-order restore that
    ''' ListView1_ColumnClick uses. Rows tagged "s..." are removed, and their stored copies, marked
    ''' "x", are added back in stored order.
    ''' </summary>
    Private Sub cmbTitle_Lookup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTitle_Lookup.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        Dim titleSortOrder = SortOrder.Ascending

        Load_Title_File()

        Try
            ' The restore block sits inside the column loop, so it runs once for each column
            ' header, with BeginUpdate and EndUpdate paired on each pass.
            For Each ColumnHead As ColumnHeader In ListView1.Columns
                If ColumnHead.Text.StartsWith("> ") Or ColumnHead.Text.StartsWith("< ") Then
                    ColumnHead.Text = ColumnHead.Text.Substring(2)
                End If
                ' Disable the ListViewItemSorter to prevent any sorting
                ListView1.ListViewItemSorter = Nothing
                ListView1.BeginUpdate()
                UnSortLists()
                Dim sTag As String = Nothing
                flSort1Started = False
                For Each ListItem As ListViewItem In ListView1.Items
                    If ListItem.Tag IsNot Nothing Then
                        ' Tags starting with "s" are the keys set by ListView1_ColumnClick; the
                        ' matching stored copy is marked "x" so that the pass below adds it back.
                        If ListItem.Tag.ToString.Substring(0, 1) = "s" Then
                            sTag = ListItem.Tag.ToString
                            If listview1Save.Items.ContainsKey(sTag) Then
                                listview1Save.Items(sTag).Tag = "x"
                            End If
                            ListItem.Remove()
                        End If
                    End If
                Next
                'Now put the items back in the order they were orignally added to the ListView.
                For Each item As ListViewItem In listview1Save.Items
                    ' Stored copies are walked in their stored order; the "x" mark is cleared
                    ' before cloning, so the row added back carries no tag.
                    If item.Tag IsNot Nothing Then
                        If item.Tag.ToString = "x" Then
                            item.Tag = Nothing
                            Me.ListView1.Items.Add(item.Clone)
                        End If
                    End If
                Next
                listview1Save.Items.Clear()
                ListView1.EndUpdate()
            Next
            ListView1.Sort()

        Catch ex As Exception
        Finally
            ' Runs on success and on error, so the sorter is detached and the wait cursor is
            ' removed either way.
            ListView1.ListViewItemSorter = Nothing
            Cursor = Cursors.Default
            ListView1.EndUpdate()
        End Try
    End Sub

    Private Delegate Sub Load_Title_FileDelegate()
    ''' <summary>
    ''' Rebuilds ListView1 from the XML file for the category selected in cmbTitle_Lookup, moving to
    ''' the UI thread first when needed. Each row holds child 0 of a node (a number), then child 3,
    ''' the category name and an empty fourth cell. Child 1 is the code that decides whether a node
    ''' is shown, and child 2 is never read. Any exception, such as a node with too few children, is
    ''' swallowed and leaves the rows added before it.
    ''' </summary>
    Private Sub Load_Title_File()
        If Me.InvokeRequired = True Then
            Dim d As New Set_Title_LookupDelegate(AddressOf Load_Title_File)
            Try
                Me.Invoke(d)

            Catch ex As Exception
                Throw ex
            End Try
        Else
            Try
                Dim sSel As String = cmbTitle_Lookup.SelectedItem
                If (System.IO.File.Exists(FileandPath)) Then
                    Dim Doc As New XmlDocument
                    ' With no resolver, external resources that the file refers to are not fetched
                    ' while it loads.
                    Doc.XmlResolver = Nothing

                    Doc.Load(FileandPath)

                    ' The recording and SD categories read their own node lists and return early;
                    ' every other category uses the Selection nodes further down.
                    If sSel = "User Recordings" Then
                        ' Only nodes whose child 1 text is exactly "User Recordings" become rows.
                        Dim RecNodes As XmlNodeList = Doc.SelectNodes("/LibraryTitles/RecSelection")
                        Dim CurrTitleText As String = ""
                        Dim TypeText As String = cmbTitle_Lookup.SelectedItem
                        Dim strTitleInfo() As String
                        Dim itmTitleInfo As ListViewItem

                        ListView1.BeginUpdate()
                        ListView1.Items.Clear()
                        ' UnSortLists drops the stored copies and sort markers, because they
                        ' describe rows that were just cleared.
                        UnSortLists()
                        For Each XN As XmlNode In RecNodes
                            CurrTitleText = XN.ChildNodes.Item(1).InnerText
                            If CurrTitleText <> "" Then
                                ' Element 0 becomes the item text and elements 1 to 3 its
                                ' sub-items, one per column.
                                ReDim strTitleInfo(3)
                                If TypeText = "User Recordings" AndAlso CurrTitleText = "User Recordings" Then
                                    strTitleInfo(2) = "User Recordings"
                                    strTitleInfo(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo(3) = ""
                                    itmTitleInfo = New ListViewItem(strTitleInfo)
                                    ListView1.Items.Add(itmTitleInfo)
                                End If
                            End If
                        Next
                        ListView1.EndUpdate()
                        Return
                    End If

                    If sSel = "SD User Titles" Then
                        ' Same pass as for recordings, over SDSelection nodes whose child 1 text
                        ' is exactly "SD User Titles".
                        Dim RecNodes As XmlNodeList = Doc.SelectNodes("/LibraryTitles/SDSelection")
                        Dim CurrTitleText As String = ""
                        Dim strTitleInfo() As String
                        Dim itmTitleInfo As ListViewItem

                        ListView1.BeginUpdate()
                        ListView1.Items.Clear()
                        UnSortLists()
                        For Each XN As XmlNode In RecNodes
                            CurrTitleText = XN.ChildNodes.Item(1).InnerText
                            If CurrTitleText <> "" Then
                                ReDim strTitleInfo(3)
                                If sSel = "SD User Titles" AndAlso CurrTitleText = "SD User Titles" Then
                                    strTitleInfo(2) = "SD User Titles"
                                    strTitleInfo(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo(3) = ""
                                    itmTitleInfo = New ListViewItem(strTitleInfo)
                                    ListView1.Items.Add(itmTitleInfo)
                                End If
                            End If
                        Next
                        ListView1.EndUpdate()
                        Return
                    End If

                    ' Rows are chosen by the first or second character of the child 1 code; upper
                    ' and lower case are both tested, so the match ignores case.
                    Dim RootNodes As XmlNodeList = Doc.SelectNodes("/LibraryTitles/Selection")
                    Dim CurrTitleText2 As String = ""
                    Dim strTitleInfo2() As String
                    Dim itmTitleInfo2 As ListViewItem
                    Dim ifrom As Integer
                    Dim ito As Integer

                    ListView1.BeginUpdate()
                    ListView1.Items.Clear()
                    UnSortLists()
                    For Each XN As XmlNode In RootNodes
                        CurrTitleText2 = XN.ChildNodes.Item(1).InnerText
                        If CurrTitleText2 <> "" Then
                            ReDim strTitleInfo2(3)
                            If (sSel = "Chime and Harp Music" Or sSel = "Music Library") Then
                                ' Chime and Harp Music and Music Library take codes that start
                                ' with C or E.
                                If (CurrTitleText2.Substring(0, 1) = "C" Or CurrTitleText2.Substring(0, 1) = "c" Or CurrTitleText2.Substring(0, 1) = "E" Or CurrTitleText2.Substring(0, 1) = "e") Then
                                    strTitleInfo2(2) = sSel
                                    strTitleInfo2(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                            ElseIf sSel = "Full Carillon Music" Then
                                ' Full Carillon Music can add one node up to three times. A second
                                ' character of B gives its number plus 3000, a first character of
                                ' E gives the number unchanged, and a second character of E gives
                                ' the number plus 3000. Example: number "12" with code "EE" adds
                                ' rows "12" and "3012", while code "CB" adds only "3012".
                                If CurrTitleText2.Substring(1, 1) = "B" Or CurrTitleText2.Substring(1, 1) = "b" Then
                                    strTitleInfo2(2) = sSel
                                    ' The number text must parse as an unsigned 64-bit integer and
                                    ' then fit an Integer before 3000 is added.
                                    ifrom = CInt(Convert.ToUInt64(XN.ChildNodes.Item(0).InnerText))
                                    ifrom = ifrom + 3000
                                    strTitleInfo2(0) = Convert.ToString(ifrom)
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                                If CurrTitleText2.Substring(0, 1) = "E" Or CurrTitleText2.Substring(0, 1) = "e" Then
                                    strTitleInfo2(2) = sSel
                                    strTitleInfo2(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                                If CurrTitleText2.Substring(1, 1) = "E" Or CurrTitleText2.Substring(1, 1) = "e" Then
                                    strTitleInfo2(2) = sSel
                                    ifrom = CInt(Convert.ToUInt64(XN.ChildNodes.Item(0).InnerText))
                                    ifrom = ifrom + 3000
                                    strTitleInfo2(0) = Convert.ToString(ifrom)
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                            ElseIf sSel = "Tower Bells Music" Then
                                ' Uses the same two E rules as Full Carillon Music without the B
                                ' rule, so number 7 with code "EE" gives rows "7" and "3007".
                                If CurrTitleText2.Substring(0, 1) = "E" Or CurrTitleText2.Substring(0, 1) = "e" Then
                                    strTitleInfo2(2) = sSel
                                    strTitleInfo2(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                                If CurrTitleText2.Substring(1, 1) = "E" Or CurrTitleText2.Substring(1, 1) = "e" Then
                                    strTitleInfo2(2) = sSel
                                    ito = CInt(Convert.ToUInt64(XN.ChildNodes.Item(0).InnerText))
                                    ito = ito + 3000
                                    strTitleInfo2(0) = Convert.ToString(ito)
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                            ElseIf sSel = "Bell Ringing/Special" Then
                                ' Under binary comparison, [ and { follow Z and z in character
                                ' order, so this keeps codes that start with any letter after E,
                                ' in either case.
                                If (CurrTitleText2.Substring(0, 1) > "E" And CurrTitleText2.Substring(0, 1) < "[") Or (CurrTitleText2.Substring(0, 1) > "e" And CurrTitleText2.Substring(0, 1) < "{") Then
                                    strTitleInfo2(2) = "Bell Ringing/Special"
                                    strTitleInfo2(0) = XN.ChildNodes.Item(0).InnerText
                                    strTitleInfo2(1) = XN.ChildNodes.Item(3).InnerText
                                    strTitleInfo2(3) = ""
                                    itmTitleInfo2 = New ListViewItem(strTitleInfo2)
                                    ListView1.Items.Add(itmTitleInfo2)
                                End If
                            End If
                        End If
                    Next
                    ListView1.EndUpdate()
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes through the normal path, so FormClosed still removes this window from ZOrder.
    ''' </summary>
    Public Sub Close_Tab()
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    ''' <summary>
    ''' Page setup edits the shared PrintSettings; on OK the dialog's printer settings are assigned
    ''' back, and on Cancel nothing is assigned.
    ''' </summary>
    Private Sub PrinterSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        Try
            PageSetupDialog1.PageSettings = PrintSettings.DefaultPageSettings
            PageSetupDialog1.PrinterSettings = PrintSettings
            PageSetupDialog1.AllowOrientation = True
            PageSetupDialog1.AllowPaper = True
            PageSetupDialog1.AllowMargins = True
            PageSetupDialog1.AllowPrinter = True
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                PrintSettings = PageSetupDialog1.PrinterSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Page setup error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintTitlesToolStripMenuItem.Click
        Try
            ' Prints only when the print dialog returns OK; errors from the dialog or from
            ' printing are reported in a message box.
            If Open_PrintDialog() Then
                Dim printare As New PrintList.PrintList(ListView1, PrintSettings, "Device Titles - " & ExtractFilename(FileandPath))
                printare.Print()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewTitlesToolStripMenuItem.Click
        Try
            ' Preview skips the print dialog and uses PrintSettings as last set.
            Dim printare As New PrintList.PrintList(ListView1, PrintSettings, "Device Titles - " & ExtractFilename(FileandPath))
            printare.PrintPreview()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Open_PrintDialog() As Boolean
        Try
            PrintDialog1.PrinterSettings = PrintSettings
            Dim OldLandscape As Boolean = PrintSettings.DefaultPageSettings.Landscape
            ' On Cancel the function returns False and nothing is printed; an error is passed on to
            ' the caller, which reports it.
            If PrintDialog1.ShowDialog = DialogResult.OK Then
                PrintSettings = PrintDialog1.PrinterSettings
                ' After a change of orientation each margin is assigned from a clone taken before
                ' any margin changes. Example: margins L10 R20 T30 B40 going from landscape to
                ' portrait are assigned L30 R40 T20 B10, and going from portrait to landscape L40
                ' R30 T10 B20.
                If OldLandscape And Not PrintSettings.DefaultPageSettings.Landscape Then
                    Dim tempPageSettings As New System.Drawing.Printing.PageSettings
                    tempPageSettings = CType(PrintSettings.DefaultPageSettings.Clone(), System.Drawing.Printing.PageSettings)
                    PrintSettings.DefaultPageSettings.Margins.Left = tempPageSettings.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Right = tempPageSettings.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Top = tempPageSettings.Margins.Right
                    PrintSettings.DefaultPageSettings.Margins.Bottom = tempPageSettings.Margins.Left
                ElseIf Not OldLandscape And PrintSettings.DefaultPageSettings.Landscape Then
                    Dim tempPageSettings As New System.Drawing.Printing.PageSettings
                    tempPageSettings = CType(PrintSettings.DefaultPageSettings.Clone(), System.Drawing.Printing.PageSettings)
                    PrintSettings.DefaultPageSettings.Margins.Left = tempPageSettings.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Right = tempPageSettings.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Top = tempPageSettings.Margins.Left
                    PrintSettings.DefaultPageSettings.Margins.Bottom = tempPageSettings.Margins.Right
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the items are cloned into the new control; it gets no columns and is not placed on any
    ''' form.
    ''' </summary>
    Public Function copyListView(ByVal lv As ListView) As ListView
        Dim CopyList As New ListView
        For Each item As ListViewItem In lv.Items
            CopyList.Items.Add(item.Clone)
        Next
        Return CopyList
    End Function

    ''' <summary>
    ''' Resets all sort state: no column marked as sorted, no stored copies, the next header click
    ''' takes new copies, and every "&gt; " or "&lt; " marker is removed from the headers.
    ''' </summary>
    Private Sub UnSortLists()
        m_SortingColumn = Nothing
        flSort1Started = False
        Dim ListCheck As ColumnHeader = Nothing
        listview1Save.Items.Clear()
        For Each ListCheck In ListView1.Columns
            If ListCheck.Text.StartsWith("> ") Or ListCheck.Text.StartsWith("< ") Then
                ListCheck.Text = ListCheck.Text.Substring(2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' m_SortingColumn is the header that carries the current marker, listview1Save holds copies of
    ''' the rows in their original order, keyed by the names "s0", "s1" and so on, and
    ''' flSort1Started records that those copies exist.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    Private listview1Save As New ListView
    Private flSort1Started As Boolean = False
    ''' <summary>
    ''' Each click on the same header steps through ascending ("&gt; " marker), descending ("&lt; "
    ''' marker) and back to the original order with no marker. Clicking a different header strips
    ''' the old marker and starts ascending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Get the new sorting column. 
        Dim new_sorting_column As ColumnHeader

        'Make one copy of the ListView array inside the lv control
        Dim lv As ListView = CType(sender, ListView)

        Dim titleSortOrder As SortOrder
        Try
            Me.Cursor = Cursors.WaitCursor
            new_sorting_column = lv.Columns(e.Column)
            ' The first click after a rebuild gives every row the same "s" plus index value as Tag
            ' and Name, and stores a named clone of it, so the original order can be restored by
            ' key later.
            If Not flSort1Started Then
                flSort1Started = True
                Dim i As Integer = 0
                For Each itm As ListViewItem In lv.Items
                    itm.Tag = "s" & Convert.ToString(i)
                    itm.Name = "s" & Convert.ToString(i)
                    Dim oskey As ListViewItem = CType(itm.Clone, ListViewItem)
                    oskey.Name = itm.Name
                    listview1Save.Items.Add(oskey)
                    i = i + 1
                Next
            End If
            ' Figure out the new sorting order.
            If m_SortingColumn Is Nothing Then
                ' New column. Sort ascending.
                titleSortOrder = SortOrder.Ascending
            Else
                ' See if this is the same column.
                If new_sorting_column.Equals(m_SortingColumn) Then
                    ' Same column. Switch the sort order.
                    If m_SortingColumn.Text.StartsWith("> ") Then
                        titleSortOrder = SortOrder.Descending
                    ElseIf m_SortingColumn.Text.StartsWith("< ") Then
                        titleSortOrder = SortOrder.None 'Go back to the original unsorted order.
                    Else
                        titleSortOrder = SortOrder.Ascending
                    End If
                Else
                    ' New column. Sort ascending.
                    titleSortOrder = SortOrder.Ascending
                End If
                ' Remove the old sort indicator.
                If m_SortingColumn.Text.StartsWith("> ") Or m_SortingColumn.Text.StartsWith("< ") Then
                    m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
                End If
            End If
            ' Display the new sort order.
            m_SortingColumn = new_sorting_column
            ' None adds no marker, so after a restore the header shows its plain text and the next
            ' click on it sorts ascending again.
            If titleSortOrder = SortOrder.Ascending Then
                m_SortingColumn.Text = "> " & m_SortingColumn.Text
            ElseIf titleSortOrder = SortOrder.Descending Then
                m_SortingColumn.Text = "< " & m_SortingColumn.Text
            End If

            ' For None the rows are rebuilt from the stored copies below. Otherwise a
            ' ListViewComparer for this column and order is attached and the list is sorted; the
            ' Finally then detaches it, so the rows keep the sorted order but rows added later are
            ' not placed by it.
            If titleSortOrder = SortOrder.None Then
                ' Disable the ListViewItemSorter to prevent any sorting
                lv.ListViewItemSorter = Nothing
                lv.BeginUpdate()
                Dim sTag As String = Nothing
                ' Clearing this flag and, further down, the stored copies makes the next header
                ' click take new copies of the rows as they stand.
                flSort1Started = False
                For Each ListItem As ListViewItem In lv.Items
                    If ListItem.Tag IsNot Nothing Then
                        If ListItem.Tag.ToString.Substring(0, 1) = "s" Then
                            sTag = ListItem.Tag.ToString
                            If listview1Save.Items.ContainsKey(sTag) Then
                                listview1Save.Items.Item(sTag).Selected = ListItem.Selected
                                ' Only the selection and the fourth column's text and tag carry
                                ' over from the displayed row; all other cells come from the
                                ' stored copy.
                                listview1Save.Items.Item(sTag).SubItems.Item(3).Text = ListItem.SubItems.Item(3).Text
                                listview1Save.Items.Item(sTag).Tag = "x"
                                listview1Save.Items.Item(sTag).SubItems.Item(3).Tag = ListItem.SubItems.Item(3).Tag
                            End If
                            ListItem.Remove()
                        End If
                    End If
                Next
                'Now put the items back in the order they were orignally added to the ListView.
                For Each item As ListViewItem In listview1Save.Items
                    If item.Tag IsNot Nothing Then
                        If item.Tag.ToString = "x" Then
                            item.Tag = Nothing
                            Dim mo As ListViewItem = CType(item.Clone, ListViewItem)
                            ' The clone needs the Name so that the key lookup on the next line
                            ' finds it to reapply the selection.
                            mo.Name = item.Name
                            lv.Items.Add(mo)
                            lv.Items(mo.Name).Selected = item.Selected
                        End If
                    End If
                Next
                listview1Save.Items.Clear()
                lv.EndUpdate()
            Else
                ' Sort.
                lv.ListViewItemSorter = New ListViewComparer(e.Column, titleSortOrder)
            End If
            ' Sort.
            lv.Sort()
        Catch ex As Exception
        Finally
            ' Disable the ListViewItemSorter to prevent any sorting
            lv.ListViewItemSorter = Nothing
            Me.Cursor = Cursors.Default
            lv.EndUpdate()
        End Try
    End Sub

    Private Sub ListView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListView1.KeyPress
        'e.KeyChar = caracterul apasat
        'Asc(e.KeyChar) = codul numeric ASCII al caracterului
        If Not Char.IsNumber(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            Select Case Asc(e.KeyChar)
                ' Ctrl+C arrives as character code 3; the text of the first selected row, its
                ' column 0 number, goes to the clipboard, and the key is marked handled.
                Case 3 ' CTRL+C
                    If ListView1.SelectedItems.Count > 0 Then
                        Dim item As ListViewItem = ListView1.SelectedItems(0)
                        My.Computer.Clipboard.SetText(item.Text)
                    End If
                    e.Handled = True
            End Select
        End If
    End Sub

    ' Compare the items in the appropriate column
    ' for objects x and y.
    Public Class ListViewComparer
        Implements IComparer
        Private m_ColumnNumber As Integer
        Private m_SortOrder As SortOrder
        Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
            m_ColumnNumber = column_number
            m_SortOrder = sort_order
        End Sub

        ''' <summary>
        ''' A row without a cell in the sort column compares as an empty string. SortOrder.None
        ''' returns 0, so every pair counts as equal.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Return if unsorted.
            If m_SortOrder = SortOrder.None Then Return 0

            ' Get the items to compare.
            Dim item_x As ListViewItem = CType(x, ListViewItem)
            Dim item_y As ListViewItem = CType(y, ListViewItem)
            Dim string_x As String
            Dim string_y As String

            ' Handle the case when an item is blank
            If item_x.SubItems.Count <= m_ColumnNumber Then
                string_x = ""
            Else
                string_x = item_x.SubItems(m_ColumnNumber).Text
            End If
            If item_y.SubItems.Count <= m_ColumnNumber Then
                string_y = ""
            Else
                string_y = item_y.SubItems(m_ColumnNumber).Text
            End If

            If m_SortOrder = SortOrder.Ascending Then
                ' When both texts are numeric, Val compares them as numbers, so "9" comes before
                ' "10"; otherwise String.Compare orders them as text, where "10" would come first.
                ' Empty text is not numeric, so blanks sort as text. Descending swaps the
                ' arguments.
                If IsNumeric(string_x) And IsNumeric(string_y) Then
                    Return Val(string_x).CompareTo(Val(string_y))
                Else
                    Return String.Compare(string_x, string_y)
                End If
            ElseIf m_SortOrder = SortOrder.Descending Then
                If IsNumeric(string_x) And IsNumeric(string_y) Then
                    Return Val(string_y).CompareTo(Val(string_x))
                Else
                    Return String.Compare(string_y, string_x)
                End If
            End If
        End Function

    End Class
End Class
