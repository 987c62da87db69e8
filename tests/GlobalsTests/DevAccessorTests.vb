Imports System.IO
Imports Globals
Imports MillCom

''' <summary>
''' The unit's user accounts (DevAccessor) on the device stand-in. Each test opens a fresh unit
''' image with its own serial, so its own user file (CommonApplicationData\MillSuite\serial.msce).
''' </summary>
Public Class DevAccessorTests
    Implements IDisposable

    ''' <summary>
    ''' Opened anew for each test under that test's serial. It is never closed here; Dispose only
    ''' removes the user file.
    ''' </summary>
    Private ReadOnly unit As MILLENNIUMCOM
    Private ReadOnly userFile As String

    Public Sub New()
        ' A random eight-digit serial is set before OpenUnit, so the unit reports it and each test
        ' has its own user file. Next's upper bound is exclusive, so the value stays at eight
        ' digits.
        Environment.SetEnvironmentVariable("MILL_SERIAL", New Random().Next(10000000, 99999999).ToString())
        unit = TestUnit.OpenUnit()
        ' The user file path is the common data folder, then MillSuite, then the serial with
        ' ".msce".
        userFile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "MillSuite", unit.DeviceSerial & ".msce")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the user file and clears MILL_SERIAL, so no later test inherits this serial or
        ' its users.
        File.Delete(userFile)
        Environment.SetEnvironmentVariable("MILL_SERIAL", Nothing)
    End Sub

    ''' <summary>A new user's 64 bytes: name 20, password 12, then permissions 3 (low byte first),
    ''' day mask 1, start hour and minute, end hour and minute.</summary>
    Private Shared Function UserString(ByVal name As String, ByVal pass As String, ByVal rest As String) As String
        ' "alice" and "alicepw" take 20 + 12 characters, and the 8 bytes of rest bring the total
        ' to 40. The rest is filled with Chr(0) up to NUM_BYTES.
        Return (name.PadRight(20) & pass.PadRight(12) & rest).PadRight(DevAccessor.NUM_BYTES, Chr(0))
    End Function

    Private Function ReadUsers() As DevAccessor
        Dim users As New DevAccessor(unit)
        users.Read_Users_from_Device()
        Assert.False(unit.ErrorFlag, unit.ErrorString)
        Return users
    End Function

    Private Function AddUsers(ByVal ParamArray names() As String) As DevAccessor
        Dim users As DevAccessor = ReadUsers()
        For Each name As String In names
            ' Permission bytes 01 02 00 (low byte first) give &H201. Day mask &H7F, start 8:30 and
            ' end 17:15, as the first test reads back.
            users.Add_User(UserString(name, name & "pw", Chr(1) & Chr(2) & Chr(0) & Chr(&H7F) & Chr(8) & Chr(30) & Chr(17) & Chr(15)), False, False, -1)
        Next
        Assert.False(unit.ErrorFlag, unit.ErrorString)
        Return users
    End Function

    Private Shared Function Login(ByVal users As DevAccessor, ByVal name As String, ByVal pass As String) As Integer
        ' Both name and password are scrambled with genSalt before the lookup. The result is the
        ' user's index, or -1 when no entry matches both.
        Return users.Get_Index_of_Active_User(users.scramble(name.PadRight(20), users.genSalt()), users.scramble(pass.PadRight(12), users.genSalt()))
    End Function

    <Fact>
    Public Sub An_added_user_is_read_back_from_the_unit_and_the_user_file()
        AddUsers("alice")
        ' One user gives an 80-byte file. The edit test and the write-back test expect the same
        ' length, so a user is not appended twice.
        Assert.Equal(80, New FileInfo(userFile).Length)

        Dim users As DevAccessor = ReadUsers()
        Assert.Equal(1, users.UserList.Count)
        Assert.Equal("alice".PadRight(20), users.Get_Active_UserName(0))
        Dim user As DevAccessor.activeUser = users.Get_Active_User(0)
        Assert.Equal(&H201, user.userPermissionInt)
        Assert.Equal(&H7F, CInt(user.userDayByte))
        Assert.Equal("08:30-17:15", user.userStartTime.ToString("HH:mm") & "-" & user.userEndTime.ToString("HH:mm"))
    End Sub

    <Fact>
    Public Sub A_login_is_found_only_with_its_password()
        AddUsers("alice", "bob")
        Dim users As DevAccessor = ReadUsers()
        ' Users keep the order they were added, so bob is at index 1. His name with alice's
        ' password finds nothing.
        Assert.Equal(1, Login(users, "bob", "bobpw"))
        Assert.Equal(-1, Login(users, "bob", "alicepw"))
    End Sub

    <Fact>
    Public Sub A_removed_user_is_gone_from_the_unit()
        AddUsers("alice", "bob")
        ' Removes alice on the unit. Deleting the user file afterwards makes the next read rely on
        ' the unit alone.
        ReadUsers().Remove_User(0)
        File.Delete(userFile)

        Dim users As DevAccessor = ReadUsers()
        Assert.Equal(1, users.UserList.Count)
        Assert.Equal("bob".PadRight(20), users.Get_Active_UserName(0))
        Assert.Equal(-1, Login(users, "alice", "alicepw"))
        Assert.False(users.Is_user_active_User(0))
    End Sub

    <Fact>
    Public Sub An_edited_user_keeps_the_new_permissions_and_hours()
        AddUsers("alice")
        Dim users As DevAccessor = ReadUsers()
        Dim user As DevAccessor.activeUser = users.Get_Active_User(0)
        ' Permission bytes 04 00 01 give &H10004, day mask 3, and hours 9:15 to 18:45.
        Dim rest As String = Chr(4) & Chr(0) & Chr(1) & Chr(3) & Chr(9) & Chr(15) & Chr(18) & Chr(45)
        ' Reuses the stored name and password and pads rest to 32, so 20 + 12 + 32 = 64 bytes.
        ' True with index 0 is what this edit call passes where AddUsers passes False with -1.
        users.Add_User(user.userName & user.userPass & rest.PadRight(32, Chr(0)), True, False, 0)

        user = ReadUsers().Get_Active_User(0)
        Assert.Equal(&H10004, user.userPermissionInt)
        Assert.Equal(3, CInt(user.userDayByte))
        Assert.Equal("09:15-18:45", user.userStartTime.ToString("HH:mm") & "-" & user.userEndTime.ToString("HH:mm"))
        Assert.Equal(80, New FileInfo(userFile).Length)
    End Sub

    <Fact>
    Public Sub A_user_on_the_unit_but_not_in_the_user_file_is_listed_by_login_alone_and_written_back()
        AddUsers("alice")
        File.Delete(userFile)

        Dim users As DevAccessor = ReadUsers()
        Assert.Equal(0, Login(users, "alice", "alicepw"))
        ' A user known only to the unit is listed with all permission bits &HFFFFFF, and the user
        ' file is written again at 80 bytes.
        Assert.Equal(&HFFFFFF, users.Get_Active_User(0).userPermissionInt)
        Assert.Equal(80, New FileInfo(userFile).Length)
    End Sub

End Class
