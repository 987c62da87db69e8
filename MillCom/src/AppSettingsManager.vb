Imports System.IO
Imports System.Xml.Linq

Namespace UserManagement

    ''' <summary>
    ''' The suite's persistent application settings: one key/value store shared by the process,
    ''' kept as XML in the user's application-data folder (MillSuite\AppSettings.xml).
    ''' </summary>
    Public Class AppSettingsManager
        ''' <summary>
        ''' GetManager creates this on its first call and returns it on every later call, so all
        ''' callers share one in-memory store.
        ''' </summary>
        Private Shared _manager As AppSettingsManager
        ''' <summary>
        ''' Holds every value as text; AddValue runs Convert.ToString, so a Boolean True is stored
        ''' as "True".
        ''' </summary>
        Private ReadOnly _values As New Dictionary(Of String, String)
        Private ReadOnly _file As String

        ''' <summary>
        ''' Each "add" element's key and value attributes become an entry, and a repeated key keeps
        ''' the last value. A missing file leaves the store empty.
        ''' </summary>
        Private Sub New(ByVal file As String)
            _file = file
            If IO.File.Exists(file) Then
                For Each el As XElement In XDocument.Load(file).Root.Elements("add")
                    _values(el.Attribute("key").Value) = el.Attribute("value").Value
                Next
            End If
        End Sub

        Public Shared Function GetManager() As AppSettingsManager
            If _manager Is Nothing Then
                _manager = New AppSettingsManager(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MillSuite", "AppSettings.xml"))
            End If
            Return _manager
        End Function

        ''' <summary>True when the key is in the store.</summary>
        Default Public ReadOnly Property Item(ByVal key As String) As Boolean
            Get
                ' Callers use this as a presence test before GetValue or Remove.
                Return _values.ContainsKey(key)
            End Get
        End Property

        Public Function GetValue(ByVal key As String) As String
            ' A missing key throws KeyNotFoundException.
            Return _values(key)
        End Function

        Public Sub AddValue(ByVal key As String, ByVal value As Object)
            ' Dictionary.Add throws on an existing key, so a caller must Remove it first to
            ' replace a value.
            _values.Add(key, Convert.ToString(value))
        End Sub

        Public Sub Remove(ByVal key As String)
            _values.Remove(key)
        End Sub

        Public Sub Save()
            ' Creates the MillSuite folder so that the first save does not fail.
            Directory.CreateDirectory(Path.GetDirectoryName(_file))
            ' Rebuilds the whole file from the dictionary on every save.
            Dim root As New XElement("appSettings", From kv In _values Select New XElement("add", New XAttribute("key", kv.Key), New XAttribute("value", kv.Value)))
            root.Save(_file)
        End Sub
    End Class

End Namespace
