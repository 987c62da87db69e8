Imports System.Reflection
Imports System.Threading
Imports RemoteControl

Public Class RemoteControlTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = o.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub Smoke()
        Dim unit = OpenUnit()
        Dim rc As New RemoteControl.RemoteControl(unit, Nothing)
        rc.Show()
        Dim l1 As Label = Member(rc, "Label1")
        WaitFor(Function() l1.Text.StartsWith("Ready"))
        Console.WriteLine("[" & l1.Text & "][" & CType(Member(rc, "Label2"), Label).Text & "]")
        rc.Close()
    End Sub
End Class
