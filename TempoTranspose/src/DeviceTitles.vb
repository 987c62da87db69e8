Imports System.Xml

''' <summary>
''' The title lookup of the tool forms that list the unit's titles by series (here, OTE, PMC),
''' by the rules of the Scheduler's TitleList: the series a unit offers, and the titles of one series read
''' from the unit's title file (RootFileDir\&lt;serial&gt;.dtl, written by Get_Titles).
''' </summary>
Public Module DeviceTitles

    ''' <summary>The series for the unit's voice, then User Recordings and SD User Titles when it has them.</summary>
    Public Function Title_Series(ByVal voice As String, ByVal model As String, ByVal recOpt As Boolean, ByVal sdOpt As Boolean) As String()
        Dim series As New List(Of String)
        Select Case voice
            Case "B1" : series.AddRange({"Full Carillon Music", "Bell Ringing/Special"})
            Case "C1" : series.AddRange({"Chime and Harp Music", "Bell Ringing/Special"})
            Case "M3", "M6", "M8", "M10", "M12" : series.AddRange({"Chime and Harp Music", "Full Carillon Music", "Bell Ringing/Special"})
            Case "BC" : series.Add("Bell Ringing/Special")
            Case "BC+" : series.AddRange({"Music Library", "Bell Ringing/Special"})
            Case Else
                If model = "Unknown" Then
                    series.AddRange({"Chime and Harp Music", "Bell Ringing/Special"})
                Else
                    series.Add("Unknown Voice")
                End If
        End Select
        If recOpt Then series.Add("User Recordings")
        If sdOpt Then series.Add("SD User Titles")
        Return series.ToArray
    End Function

    ''' <summary>Fills lv with the selection, title and series of every title of the series in the file.</summary>
    Public Sub Load_Titles(ByVal lv As ListView, ByVal dtlFile As String, ByVal series As String)
        lv.BeginUpdate()
        lv.Items.Clear()
        If System.IO.File.Exists(dtlFile) Then
            Dim Doc As New XmlDocument
            Doc.XmlResolver = Nothing
            Doc.Load(dtlFile)
            Dim nodes As String = "/LibraryTitles/Selection"
            If series = "User Recordings" Then nodes = "/LibraryTitles/RecSelection"
            If series = "SD User Titles" Then nodes = "/LibraryTitles/SDSelection"
            For Each XN As XmlNode In Doc.SelectNodes(nodes)
                For Each sel As String In Series_Numbers(series, XN.Item("Name").InnerText, XN.Item("Type").InnerText.ToUpper)
                    lv.Items.Add(New ListViewItem(New String() {sel, XN.Item("Title").InnerText, series}))
                Next
            Next
        End If
        lv.EndUpdate()
    End Sub

    ''' <summary>
    ''' The numbers a library title has in a series, from its two-letter code: first letter C or E in
    ''' the chime series; second letter B or E (number + 3000) and first letter E in the carillon
    ''' series; first letter F to Z in Bell Ringing/Special.
    ''' </summary>
    Private Function Series_Numbers(ByVal series As String, ByVal sel As String, ByVal code As String) As List(Of String)
        Dim nums As New List(Of String)
        If code = "" Then Return nums
        Select Case series
            Case "User Recordings", "SD User Titles"
                If code = series.ToUpper Then nums.Add(sel)
            Case "Chime and Harp Music", "Music Library"
                If code(0) = "C"c Or code(0) = "E"c Then nums.Add(sel)
            Case "Full Carillon Music"
                If code(1) = "B"c Then nums.Add(CStr(CInt(sel) + 3000))
                If code(0) = "E"c Then nums.Add(sel)
                If code(1) = "E"c Then nums.Add(CStr(CInt(sel) + 3000))
            Case "Bell Ringing/Special"
                If code(0) > "E"c And code(0) <= "Z"c Then nums.Add(sel)
        End Select
        Return nums
    End Function

End Module
