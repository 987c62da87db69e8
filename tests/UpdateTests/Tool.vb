Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' Helpers for driving the tool forms as the suite opens them: their private members, their
''' BackgroundWorker, the message boxes they show, the unit's memory image, and files encrypted
''' the way the forms read them.
''' </summary>
Public Module Tool

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Any).Invoke(target, args)
    End Function

    ''' <summary>A field, or the property VB makes of a WithEvents control.</summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = target.GetType().GetProperty(name, Any)
        Return If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, Any).GetValue(target))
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

    ''' <summary>Bank n of the unit's memory image (256 is the system bank).</summary>
    Public Function ImageBank(ByVal bank As Integer) As Byte()
        Using fs As New FileStream(Environment.GetEnvironmentVariable("MILL_IMAGE"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim b(65535) As Byte
            fs.Seek(bank * 65536L, SeekOrigin.Begin)
            fs.Read(b, 0, b.Length)
            Return b
        End Using
    End Function

    ''' <summary>64 KiB that differ from bank to bank.</summary>
    Public Function Pattern(ByVal seed As Integer) As Byte()
        Return Enumerable.Range(0, 65536).Select(Function(i) CByte((i * 7 + seed * 13 + i \ 256) Mod 251)).ToArray()
    End Function

    ''' <summary>DES (CBC, PKCS7) with the key and IV given as text, as the forms decrypt.</summary>
    Public Function Encrypt(ByVal plain As Byte(), ByVal offset As Integer, ByVal count As Integer, ByVal key As String, ByVal iv As String) As Byte()
        Dim ms As New MemoryStream()
        Using des As New DESCryptoServiceProvider(), cs As New CryptoStream(ms, des.CreateEncryptor(Text.Encoding.Default.GetBytes(key), Text.Encoding.Default.GetBytes(iv)), CryptoStreamMode.Write)
            cs.Write(plain, offset, count)
        End Using
        Return ms.ToArray()
    End Function

    ''' <summary>Appends banks as records of the given plain sizes, each encrypted on its own.</summary>
    Public Sub WriteBanks(ByVal fs As Stream, ByVal banks As IEnumerable(Of Byte()), ByVal records() As Integer, ByVal key As String, ByVal iv As String)
        For Each bank As Byte() In banks
            Dim at As Integer = 0
            For Each size As Integer In records
                Dim rec As Byte() = Encrypt(bank, at, size, key, iv)
                fs.Write(rec, 0, rec.Length)
                at += size
            Next
        Next
    End Sub

    ''' <summary>256 records of 256 bytes: one 64 KiB bank of a firmware or plain library file.</summary>
    Public ReadOnly PlainBank As Integer() = Enumerable.Repeat(256, 256).ToArray()

    ''' <summary>
    ''' Answers every modal dialog that opens while it runs with the next of the given answers (then
    ''' OK): a DialogResult for a message box or form, a file name for a file dialog. Keeps each
    ''' dialog's caption and text.
    ''' </summary>
    Public Class Answerer
        Implements IDisposable

        Public ReadOnly Shown As New List(Of String)
        Private ReadOnly Answers As Queue(Of Object)
        Private WithEvents Ticker As New Timer With {.Interval = 30}

        Public Sub New(ByVal ParamArray answers() As Object)
            Me.Answers = New Queue(Of Object)(answers)
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso x.Tag Is Nothing).ToList()
                Dim text As Object = f.GetType().GetField("msgbox_text", Any)?.GetValue(f)
                Shown.Add(f.Text & ": " & If(text, f.Controls.Cast(Of Control).FirstOrDefault()?.Text))
                Dim answer As Object = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                f.Tag = answer
                If TypeOf answer Is String Then   ' a file dialog: type the name, press Open
                    Dim all As List(Of Control) = AllControls(f)
                    all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(answer)
                    all.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                Else
                    f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = CType(answer, DialogResult)))
                End If
            Next
        End Sub

        Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
            Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Dispose()
        End Sub
    End Class

End Module
