Imports System.Reflection
Imports MillCom

''' <summary>
''' What the tool tests share: a form's private members (controls, fields, methods), and a title
''' catalog in the stand-in for Get Titles.
''' </summary>
Public Module FormHelpers

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = o.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    Public Sub SetField(ByVal o As Object, ByVal name As String, ByVal value As Object)
        o.GetType().GetField(name, Flags).SetValue(o, value)
    End Sub

    Public Function Run(ByVal o As Object, ByVal method As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(method, Flags).Invoke(o, args)
    End Function

    ''' <summary>Pumps messages until the form's worker has stopped and its completion has run.</summary>
    Public Sub WaitWorker(ByVal form As Form)
        Dim bw As ComponentModel.BackgroundWorker = CType(Member(form, "BackgroundWorker1"), ComponentModel.BackgroundWorker)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While bw.IsBusy AndAlso sw.Elapsed.TotalSeconds < 60
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Application.DoEvents()
        Assert.False(bw.IsBusy)
    End Sub

    ''' <summary>
    ''' Library bank 0 from offset 108: 54-byte records, two titles, then the library info record
    ''' and its three lines.
    ''' </summary>
    Public Sub Put_Catalog(ByVal unit As MILLENNIUMCOM)
        Dim records() As String = {
            "0012CB000000" & "Westminster".PadRight(20) & "Chimes",
            "0034FF000000" & "Change Ringing",
            " " & Space(11) & "Standard bell library",
            Space(12) & "(c) The Maker",
            Space(12) & "All rights reserved",
            Space(12) & "www.example.org"}
        Dim data As String = String.Concat(records.Select(Function(r) r.PadRight(54)))
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        For i As Integer = 0 To data.Length - 1 Step 256
            Assert.True(unit.Set_Flash_Bank(0) AndAlso unit.Set_Flash_Bank_Index(108 + i))
            Assert.True(unit.Write_Block_to_Device(data.Substring(i, Math.Min(256, data.Length - i))))
        Next
        unit.Put_Device_Normal()
    End Sub

End Module
