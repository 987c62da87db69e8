Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' Helpers for the update forms' tests: the unit's memory image, and files encrypted the way the
''' forms read them.
''' </summary>
Public Module Tool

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

End Module
