Imports MillCom
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Keeps a device's user accounts consistent across three stores: 64-byte records in a flash bank
''' on the device, 80-byte scrambled records in a per-serial file under the common application data
''' folder, and an in-memory list of active users. Read_Users_from_Device loads UsersDeviceList and
''' UsersFileList from both stores, matches each device record to a file record by descrambled
''' credentials, creates or marks file records to agree with the device, and fills UserList with the
''' active ones. Add_User and Remove_User then write the device slot and the file slot and update
''' the lists in place, so the positions kept in each activeUser stay valid. All scrambling is AES
''' in CBC mode with a key and IV derived from the device serial and model through genPVKey and
''' genSalt, so the same input on the same device always gives the same output.
''' </summary>
Public Class DevAccessor
    ''' <summary>
    ''' Size of one user record in the device flash bank; Write_User_to_Device multiplies a slot
    ''' number by it to get the byte offset, and byte 63 of each record holds the status flag.
    ''' </summary>
    Public Const NUM_BYTES As Integer = 64
    ''' <summary>
    ''' Read_Users_from_Device stops reading device slots once this many records are collected, even
    ''' if no empty slot has been met.
    ''' </summary>
    Public Const NUM_ALLOWED_USERS As Integer = 50
    ''' <summary>
    ''' The instance created here is replaced by the one passed to the constructor; all device I/O,
    ''' and the serial and model used for key derivation, come from that object.
    ''' </summary>
    Private MyMillCom As New MILLENNIUMCOM
    ''' <summary>
    ''' Set by descramble on any failure and never cleared in this class, so it stays true after the
    ''' first failed descramble.
    ''' </summary>
    Public flUnableToDescramble As Boolean = False
    Public flStartupError As Boolean = False
    Public startupErrorString As String = ""

    ''' <summary>
    ''' One active user as held in UserList: userName and userPass hold the scrambled 20-character
    ''' name and 12-character password, the str fields hold the raw characters of the plain record,
    ''' and index and devIndex point into UsersFileList and UsersDeviceList.
    ''' </summary>
    Public Class activeUser
        Public userName As String = ""
        Public userPass As String = ""
        Public userPermissionInt As Integer = 0
        Public userDayByte As Byte = 0
        Public userStartTime As DateTime
        Public userEndTime As DateTime
        Public strPermissions As String = ""
        Public strDays As String = ""
        Public strStartTime As String = ""
        Public strEndTime As String = ""
        Public strUserString As String = ""
        ''' <summary>
        ''' Position of this user's record in UsersFileList and so in the file; -1 marks the blank
        ''' block Get_Active_User returns for an out-of-range index.
        ''' </summary>
        Public index As Integer = -1
        ''' <summary>
        ''' Position of this user's record in UsersDeviceList, which equals its slot in the device
        ''' bank.
        ''' </summary>
        Public devIndex As Integer = -1
    End Class

    ''' <summary>
    ''' Holds only users whose record status is active; its order does not follow the other two
    ''' lists, and it is the only list that ever shrinks.
    ''' </summary>
    Public UserList As New List(Of activeUser)

    ''' <summary>
    ''' Scrambled 80-byte file records in file order; after loading, entries are only replaced,
    ''' never removed, so the positions stored in activeUser stay correct.
    ''' </summary>
    Private UsersFileList As New List(Of String)
    ''' <summary>
    ''' Raw 64-byte device records in slot order: the first 48 characters are the scrambled username
    ''' and password, the rest is 0xFF padding with the status in byte 63.
    ''' </summary>
    Private UsersDeviceList As New List(Of String)

    Public Sub New(ByVal millcom As MILLENNIUMCOM)
        MyMillCom = millcom
    End Sub

    ''' <summary>
    ''' Returns the stored object itself for an in-range index; past the end it returns a fresh
    ''' block whose index of -1 tells Remove_User nothing was found. A negative index throws.
    ''' </summary>
    Public Function Get_Active_User(ByVal index As Integer) As activeUser
        Dim block As New activeUser
        If UserList.Count - 1 < index Then
            Return block
        End If
        block = UserList(index)
        Return block
    End Function

    ''' <summary>
    ''' Matches when a stored scrambled name and password equal the arguments exactly, so callers
    ''' must pass values scrambled with genSalt on this device. Each pass also descrambles the
    ''' arguments and the stored fields, so a value that will not descramble raises
    ''' CryptographicException before any comparison. Returns -1 when nothing matches.
    ''' </summary>
    Public Function Get_Index_of_Active_User(ByVal user As String, ByVal pass As String) As Integer
        Dim idx As Integer = -1
        Dim i As Integer

        Dim usert As String
        Dim passt As String

        Dim findUser As String
        Dim findPass As String

        For i = 0 To UserList.Count - 1

            usert = descramble(user, genSalt())
            passt = descramble(pass, genSalt())

            findUser = descramble(UserList(i).userName, genSalt())
            findPass = descramble(UserList(i).userPass, genSalt())

            If UserList(i).userName = user AndAlso UserList(i).userPass = pass Then
                Return i
            End If
        Next
        Return idx
    End Function

    ''' <summary>
    ''' Compares the first 48 characters of each device record, the scrambled credentials, with the
    ''' argument directly; this works because scramble is deterministic per device, so equal plain
    ''' credentials give equal scrambled text. Returns the first matching slot or -1.
    ''' </summary>
    Public Function Get_Index_of_UsersDeviceList(ByVal userandpass As String) As Integer
        Dim idx As Integer = -1
        Dim i As Integer
        Dim testUser As String
        Dim testString As String

        For i = 0 To UsersDeviceList.Count - 1
            testString = UsersDeviceList(i)

            testUser = testString.Substring(0, 48)
            If testUser = userandpass Then
                Return i
            End If

        Next

        Return idx
    End Function
    ''' <summary>
    ''' Same search as Get_Index_of_UsersDeviceList, but each record's 48 scrambled characters are
    ''' descrambled first, so the argument is the 32-character plain username and password.
    ''' </summary>
    Public Function Get_Index_of_UsersDeviceList_Unscrambled(ByVal userandpass As String) As Integer
        Dim idx As Integer = -1
        Dim i As Integer
        Dim testUser As String
        Dim testString As String

        For i = 0 To UsersDeviceList.Count - 1
            testString = UsersDeviceList(i)


            testUser = testString.Substring(0, 48)
            testUser = descramble(testUser, genSalt())
            If testUser = userandpass Then
                Return i
            End If

        Next

        Return idx
    End Function

    ''' <summary>
    ''' The index is into UsersFileList, not UserList; the file record is descrambled and its status
    ''' byte tested, and an index past the end gives False.
    ''' </summary>
    Public Function Is_user_active_User(ByVal index As Integer) As Boolean
        If UsersFileList.Count - 1 < index Then
            Return False
        End If
        Dim strUser As String = UsersFileList(index)

        strUser = descramble(strUser, genSalt())

        If isUserActive(strUser) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the descrambled 20-character name field, including any padding it was stored with;
    ''' past the end of UserList it returns an empty string.
    ''' </summary>
    Public Function Get_Active_UserName(ByVal index As Integer) As String
        Dim block As New activeUser
        If UserList.Count - 1 < index Then
            Return ""
        End If
        block = UserList(index)
        Return descramble(block.userName, genSalt())
    End Function

    ''' <summary>
    ''' With flEditing False, userString is a plain record of at least 64 characters: name 0-19,
    ''' password 20-31, permissions 32-34, day 35, start time 36-37, end time 38-39, status 63. When
    ''' editing, index is the UserList position to replace.
    ''' </summary>
    Public Sub Add_User(ByVal userString As String, ByVal flEditing As Boolean, ByVal flReActivateUser As Boolean, ByVal index As Integer)

        Dim saltu As String = ""
        Dim userUN As String = ""

        Dim usText As String = ""
        Dim pwText As String = ""
        Dim userTextString As String = ""

        Dim strLength As Integer
        Dim scrambleLength As Integer

        ' When editing, the first 32 characters and the next 16 are descrambled separately and
        ' joined with the 32 characters from offset 48, rebuilding a plain record before it is
        ' scrambled again below.
        If flEditing = True Then
            strLength = userString.Length
            usText = userString.Substring(0, 32)
            usText = descramble(usText, genSalt())
            pwText = userString.Substring(32, 16)
            pwText = descramble(pwText, genSalt())
            Dim temp As String = userString.Substring(48, 32)
            userString = usText + pwText + temp
        End If

        ' The 32 credential characters scramble to 48 bytes, since PKCS7 adds a full 16-byte block
        ' to an input that is already a multiple of 16; padding with 0xFF then brings the device
        ' record to 48 + 16 = 64 bytes.
        userTextString = userString.Substring(0, 32)
        userTextString = scramble(userTextString, genSalt())

        userUN = userTextString.PadRight(NUM_BYTES, Chr(255))

        ' Byte 63 becomes 254, which isUserActive reads as active.
        userUN = setUserActive(userUN)

        strLength = userUN.Length

        userString = setUserActive(userString)

        ' The whole 64-byte record, now flagged active, scrambles to 80 bytes, which is the stride
        ' of a file record.
        saltu = scramble(userString, genSalt())

        scrambleLength = saltu.Length

        If flEditing = False Then
            ' A new user takes the next device slot, UsersDeviceList.Count, because the list holds
            ' one entry per slot read from the device in order; the file record is appended at the
            ' end of the file.
            Write_User_to_Device(userUN, UsersDeviceList.Count)
            Write_User_to_File(saltu, -1)
            UsersFileList.Add(saltu)
            UsersDeviceList.Add(userUN)
            Add_User_to_List(saltu, -1, UsersFileList.Count - 1, UsersDeviceList.Count - 1)
        Else
            ' When flReActivateUser is True this block is skipped, so the call changes neither the
            ' device, the file nor any list.
            If flReActivateUser = False Then
                ' The existing file record and device slot are found by the scrambled credentials,
                ' so this path relies on both already existing. Only the file record is rewritten;
                ' the device record stays as it was.
                Dim _index As Integer = Get_FileUser_Matching_DeviceUser(userUN.Substring(0, 48))
                Dim _indexUDL As Integer = Get_Index_of_UsersDeviceList(userUN.Substring(0, 48))

                Write_User_to_File(saltu, _index)
                UsersFileList.RemoveAt(_index)
                UsersFileList.Insert(_index, saltu)
                Add_User_to_List(saltu, index, _index, _indexUDL)
            End If
        End If
    End Sub

    ''' <summary>
    ''' index is a UserList position. Device and file records are kept and only marked removed (byte
    ''' 63 = 0xFC), so both backing lists keep their length and the slot numbers held by other users
    ''' stay correct.
    ''' </summary>
    Public Sub Remove_User(ByVal index As Integer)
        Dim block As activeUser = Get_Active_User(index)
        If block.index > -1 Then

            'remove from device
            Dim userBlock As String = UsersDeviceList(block.devIndex)
            ' 0xFC splits into the 2-bit fields 00, 11, 11, 11, none of them binary 10, so
            ' isUserActive returns False for it.
            userBlock = setUserRemoved(userBlock)
            Write_User_to_Device(userBlock, block.devIndex)

            UsersDeviceList.RemoveAt(block.devIndex)
            UsersDeviceList.Insert(block.devIndex, userBlock)


            ' The file record is scrambled as a whole, so it is descrambled before its status byte
            ' can change and scrambled again to keep its 80-byte length.
            Dim userBlockF As String = UsersFileList(block.index)
            userBlockF = descramble(userBlockF, genSalt())
            userBlockF = setUserRemoved(userBlockF)
            userBlockF = scramble(userBlockF, genSalt())


            Write_User_to_File(userBlockF, block.index)

            UsersFileList.RemoveAt(block.index)
            UsersFileList.Insert(block.index, userBlockF)

            UserList.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' Builds an activeUser from one scrambled file record and either appends it (index -1) or
    ''' replaces UserList(index). A record whose status is not active is skipped without error,
    ''' which keeps removed users out of UserList.
    ''' </summary>
    Private Sub Add_User_to_List(ByVal userString As String, ByVal index As Integer, ByVal UsersFileListIndex As Integer, ByVal UsersDeviceListIndex As Integer)


        Dim userName As String = ""
        Dim userPass As String = ""
        Dim jUserPermissions As String = ""
        Dim jUserDay As String = ""
        Dim jUserStartTime As String = ""
        Dim jUserEndTime As String = ""

        Dim permissionBytes(2) As Byte
        Dim jDayBytes(0) As Byte
        Dim jUserStartTimeBytes(1) As Byte
        Dim jUserEndTimeBytes(1) As Byte

        Dim scratchString As String = ""             'scratch string 

        scratchString = descramble(userString, genSalt())

        If isUserActive(scratchString) = False Then
            Exit Sub
        End If

        ' Name and password are scrambled separately, giving the forms held in activeUser.userName
        ' and userPass and compared by Get_Index_of_Active_User.
        userName = scratchString.Substring(0, 20)
        userPass = scratchString.Substring(20, 12)

        userName = scramble(userName, genSalt())
        Dim userNameBytes() As Byte
        userNameBytes = System.Text.Encoding.Default.GetBytes(userName)

        userPass = scramble(userPass, genSalt())

        Dim paddedUserLength As Integer = userName.Length
        Dim paddedPassLength As Integer = userPass.Length


        Dim userStringBytes() As Byte
        userStringBytes = System.Text.Encoding.Default.GetBytes(scratchString)
        ' Raw field characters; with a single-byte default encoding each character converts back
        ' to one byte below.
        jUserPermissions = scratchString.Substring(32, 3)
        jUserDay = scratchString.Substring(35, 1)
        jUserStartTime = scratchString.Substring(36, 2)
        jUserEndTime = scratchString.Substring(38, 2)

        permissionBytes = System.Text.Encoding.Default.GetBytes(jUserPermissions)
        jDayBytes = System.Text.Encoding.Default.GetBytes(jUserDay)
        jUserStartTimeBytes = System.Text.Encoding.Default.GetBytes(jUserStartTime)
        jUserEndTimeBytes = System.Text.Encoding.Default.GetBytes(jUserEndTime)

        Dim jPermissionInt As Integer = 0
        Dim scratchInt As Integer = 0

        jPermissionInt = 0
        scratchInt = 0
        ' The three permission bytes combine little-endian: bytes 1, 2, 3 give 1 Or (2 << 8) Or (3
        ' << 16) = 197121.
        jPermissionInt = permissionBytes(0)
        scratchInt = permissionBytes(1)
        jPermissionInt = jPermissionInt Or (scratchInt << 8)
        scratchInt = permissionBytes(2)
        jPermissionInt = jPermissionInt Or (scratchInt << 16)

        ' Each byte becomes decimal text, e.g. hour byte 8 and minute byte 30 give "8:30"; a byte
        ' of 255, as in padding, fails the range test and leaves the default 12:00 (17:00 for the
        ' end time).
        Dim strSt1 As String = jUserStartTimeBytes(0)
        Dim strSt2 As String = jUserStartTimeBytes(1)
        Dim strSetTime As String = "12:00"

        If CDbl(strSt1) < 24 And CDbl(strSt2) < 60 Then
            strSetTime = jUserStartTimeBytes(0).ToString() + ":" + jUserStartTimeBytes(1).ToString()
        End If

        ' TimeValue keeps only the time of day, so the date part carries no meaning.
        Dim jUserStartTime1 As DateTime = TimeValue(strSetTime)

        Dim strET1 As String = jUserEndTimeBytes(0)
        Dim strET2 As String = jUserEndTimeBytes(1)
        strSetTime = "17:00"

        If CDbl(strET1) < 24 And CDbl(strET2) < 60 Then
            strSetTime = jUserEndTimeBytes(0).ToString() + ":" + jUserEndTimeBytes(1).ToString()
        End If

        Dim jUserEndTime1 As DateTime = TimeValue(strSetTime)


        Dim block As New activeUser
        block.userName = userName
        block.userPass = userPass
        block.userPermissionInt = jPermissionInt
        block.userDayByte = jDayBytes(0)
        block.userStartTime = jUserStartTime1
        block.userEndTime = jUserEndTime1
        block.strPermissions = jUserPermissions
        block.strDays = jUserDay
        block.strStartTime = jUserStartTime
        block.strEndTime = jUserEndTime
        ' The file and device positions are saved so Remove_User can rewrite the right slots
        ' later.
        block.index = UsersFileListIndex
        block.devIndex = UsersDeviceListIndex
        If index = -1 Then
            UserList.Add(block)
        Else
            UserList.RemoveAt(index)
            UserList.Insert(index, block)
        End If

    End Sub

    ''' <summary>
    ''' Forces byte 63 to 254 (binary 11111110); the string must encode to at least 64 bytes or the
    ''' index throws.
    ''' </summary>
    Private Function setUserActive(ByVal userToActivate As String) As String
        Dim block() As Byte = System.Text.Encoding.Default.GetBytes(userToActivate)
        block(63) = 254
        Dim stringToReturn As String = ""
        stringToReturn = System.Text.Encoding.Default.GetString(block)
        Return stringToReturn
    End Function
    Private Function setUserRemoved(ByVal userToRemove As String) As String
        Dim block() As Byte = System.Text.Encoding.Default.GetBytes(userToRemove)
        block(63) = &HFC
        Dim stringToReturn As String = ""
        stringToReturn = System.Text.Encoding.Default.GetString(block)
        Return stringToReturn
    End Function
    ''' <summary>
    ''' A record is active when any of the four 2-bit fields of byte 63 equals binary 10. 254 has
    ''' low field 10, so it is active; 0xFC (fields 00, 11, 11, 11) and the empty-slot 0xFF (all 11)
    ''' are not.
    ''' </summary>
    Private Function isUserActive(ByVal userToCheck As String) As Boolean
        Dim block() As Byte = System.Text.Encoding.Default.GetBytes(userToCheck)
        Dim eMask As Integer = block(63)
        Dim i As Integer = 0

        For i = 0 To 3
            If ((eMask >> i * 2) And 3) = 2 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Writes one record at slot index, byte offset index * 64, so slot 3 starts at 192. Failures
    ''' set ErrorFlag and ErrorString on the device object and return without throwing, so callers
    ''' have to check that flag.
    ''' </summary>
    Private Sub Write_User_to_Device(ByVal userString As String, ByVal index As Integer)

        ' The second slave-mode argument is True only when the user bank lies beyond
        ' DeviceCBankEnd.
        If MyMillCom.DeviceUOptsBank > MyMillCom.DeviceCBankEnd Then
            If Not MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed putting device into slave mode"
                Exit Sub
            End If
        Else
            If Not MyMillCom.Put_Unit_in_Slave_Mode(False, False) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed putting device into slave mode"
                Exit Sub
            End If
        End If

        If Not MyMillCom.Set_Flash_Bank(CInt(MyMillCom.DeviceUOptsBank)) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed setting bank"
            Exit Sub
        End If

        If Not MyMillCom.Set_Flash_Bank_Index(index * NUM_BYTES) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed setting index"
            Exit Sub
        End If

        Dim limit As Integer = userString.Length

        Dim strDataString As String = ""
        Dim i As Integer = 0
        Dim dataAmount As Integer = 0

        ' Data goes out in chunks of at most 256 characters; a 64-character record needs a single
        ' write.
        While i < limit
            dataAmount = limit - i
            If dataAmount > 256 Then
                dataAmount = 256
            End If
            strDataString = userString.Substring(i, dataAmount)
            If Not MyMillCom.Write_Block_to_Device(strDataString) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed to put user in device"
                Exit Sub
            End If
            i = i + (dataAmount)
        End While

    End Sub

    ''' <summary>
    ''' Clears all three lists, then, when a user bank is configured, reads device slots from offset
    ''' 0, loads every file record, and reconciles each device record with its file record. Any
    ''' exception is rethrown as a CryptographicException carrying the original as inner exception.
    ''' </summary>
    Public Sub Read_Users_from_Device()

        Try
            Dim flGotUsers As Boolean = False
            Dim index As Integer = 0

            Dim text As String = Nothing
            Dim nBytesToRead As Integer = 0
            Dim nLenToRead As Integer = 0
            Dim nBytesAvailableInDevice As Integer = 0

            Dim userString As String = ""

            Dim SingleUserBlockBytes() As Byte

            Dim SingleUserBlock As String = ""
            Dim usertextString As String = ""

            Dim LengthOfFileList As Integer = 0

            index = 0

            UsersFileList.Clear()
            UsersDeviceList.Clear()
            UserList.Clear()

            ' A bank number of 0 leaves all three lists empty.
            If MyMillCom.DeviceUOptsBank <> 0 Then


                If Not MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed putting device into slave mode"
                    Exit Sub
                End If

                If Not MyMillCom.Set_Flash_Bank(CInt(MyMillCom.DeviceUOptsBank)) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed setting bank"
                    Exit Sub
                End If


                If Not MyMillCom.Set_Flash_Bank_Index(index) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed setting index"
                    Exit Sub
                End If


                text = Nothing
                nBytesToRead = 0
                nLenToRead = 0
                nBytesAvailableInDevice = 0

                While flGotUsers = False

                    text = Nothing
                    nBytesToRead = 0
                    nLenToRead = 0
                    ' Each pass of the outer loop reads exactly one NUM_BYTES record, in reads of
                    ' at most 256 bytes.
                    nBytesAvailableInDevice = NUM_BYTES

                    While nBytesToRead < nBytesAvailableInDevice

                        nLenToRead = nBytesAvailableInDevice - nBytesToRead

                        If nLenToRead > 256 Then
                            nLenToRead = 256
                        End If

                        text = text & MyMillCom.Read_Block_from_Device(nLenToRead)
                        nBytesToRead = nBytesToRead + nLenToRead

                    End While

                    LengthOfFileList = text.Length

                    SingleUserBlockBytes = System.Text.Encoding.Default.GetBytes(text)

                    ' 0xFF in byte 63 marks the first empty slot and ends the scan, so slots after
                    ' it are never read; removed (0xFC) and active (0xFE) records are both kept,
                    ' so list positions equal slot numbers.
                    If SingleUserBlockBytes(63) = &HFF Then
                        flGotUsers = True
                    Else
                        UsersDeviceList.Add(text)
                    End If
                    If UsersDeviceList.Count = NUM_ALLOWED_USERS Then
                        flGotUsers = True
                    End If
                End While

                userString = ""
                Dim Itertation As Integer = 0

                ' File records are read at 80-byte steps from record 0 until Read_User_From_File
                ' returns an empty string, which happens at end of file, when the file or folder
                ' is missing, or on a read error.
                Do
                    userString = Read_User_From_File(Itertation)
                    If userString.Equals("") = False Then
                        UsersFileList.Add(userString)
                    End If
                    Itertation = Itertation + 1
                Loop While userString.Equals("") = False

                For i = 0 To UsersDeviceList.Count - 1
                    Dim userText As String
                    Dim index_of_SingleUserBlock As Integer

                    SingleUserBlock = UsersDeviceList(i)
                    usertextString = SingleUserBlock.Substring(0, 48)
                    ' The first 48 characters are the scrambled credentials; matching works on
                    ' their descrambled form.
                    index_of_SingleUserBlock = Get_FileUser_Matching_DeviceUser(usertextString)

                    ' With no file record for this device user, one is built from the credentials
                    ' alone, padded with 0xFF to 64 bytes and flagged active only if the device
                    ' record is.
                    If index_of_SingleUserBlock = -1 Then
                        Dim usUsernt As String
                        Dim UsrSc As String

                        userText = descramble(usertextString, genSalt())
                        ' The padding makes permissions, day and times all 0xFF, so
                        ' Add_User_to_List gives this user permissions 0xFFFFFF (16777215) and the
                        ' default 12:00 to 17:00 times.
                        UsrSc = userText.PadRight(NUM_BYTES, Chr(255))

                        If isUserActive(SingleUserBlock) = True Then
                            UsrSc = setUserActive(UsrSc)
                        End If

                        usUsernt = scramble(UsrSc, genSalt())

                        ' Appending to UsersFileList before the file append keeps the list
                        ' position equal to the record's position in the file when the write
                        ' succeeds.
                        UsersFileList.Add(usUsernt)
                        If isUserActive(SingleUserBlock) = True Then
                            Add_User_to_List(usUsernt, -1, UsersFileList.Count - 1, i)
                        End If

                        ' A user file that cannot be written here does not stop the users being read.
                        Try
                            Write_User_to_File(usUsernt, -1)
                        Catch ex As Exception
                        End Try

                    Else
                        ' A matched record that is inactive on the device is marked removed in the
                        ' file too, so the file follows the device's status.
                        Dim IsTheUserActive As Boolean = isUserActive(SingleUserBlock)
                        If IsTheUserActive = True Then
                            Add_User_to_List(UsersFileList(index_of_SingleUserBlock), -1, index_of_SingleUserBlock, i)
                        Else    'remove user from file list

                            Dim SaltedNewSingleUserBlock As String = UsersFileList(index_of_SingleUserBlock)
                            SaltedNewSingleUserBlock = descramble(SaltedNewSingleUserBlock, genSalt())
                            SaltedNewSingleUserBlock = setUserRemoved(SaltedNewSingleUserBlock)
                            SaltedNewSingleUserBlock = scramble(SaltedNewSingleUserBlock, genSalt())

                            ' As above, a failed file write is ignored and the in-memory record is
                            ' still replaced.
                            Try
                                Write_User_to_File(SaltedNewSingleUserBlock, index_of_SingleUserBlock)
                            Catch ex As Exception
                            End Try

                            UsersFileList.RemoveAt(index_of_SingleUserBlock)
                            UsersFileList.Insert(index_of_SingleUserBlock, SaltedNewSingleUserBlock)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw New CryptographicException("Erase User Accounts in Administrator Options, Failed reading users: " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Descrambles each file record and compares its first 32 characters, the plain name and
    ''' password, with the descrambled device credentials; returns the first match or -1. An error
    ''' on one record is caught and that record skipped, though descramble has still set
    ''' flUnableToDescramble.
    ''' </summary>
    Public Function Get_FileUser_Matching_DeviceUser(ByVal userandpass As String) As Integer
        Dim idx As Integer = -1
        Dim i As Integer
        Dim testUser As String
        Dim testString As String

        'get the username
        For i = 0 To UsersFileList.Count - 1
            Try
                testString = UsersFileList(i)

                testString = descramble(testString, genSalt())
                testString = testString.Substring(0, 32)

                ' The argument is descrambled again on every pass; if it cannot be descrambled,
                ' every pass ends in the Catch and -1 is returned.
                testUser = descramble(userandpass, genSalt())

                If testString.Equals(testUser) Then
                    Return i
                End If
            Catch ex As Exception

            End Try
        Next
        Return idx
    End Function
#Region "File Functions"
    'file bank codes

    Private Sub Write_User_to_File(ByVal userString As String, ByVal index As Integer)
        ' Writes one scrambled record to the per-serial file: index -1 appends, and any other
        ' index overwrites at byte 80 * index (index 2 starts at 160), creating the file if
        ' absent. Exceptions propagate after the writer is closed.
        Dim sWriter As BinaryWriter = Nothing
        ' The folder is created on first write; the file is named after the device serial, so each
        ' device has its own file.
        Dim sPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
        If (Not System.IO.Directory.Exists(sPath)) Then
            System.IO.Directory.CreateDirectory(sPath)
        End If
        Try
            Dim b As Byte()
            Dim sFile As String = sPath + "\" + MyMillCom.DeviceSerial + ".msce"
            b = System.Text.Encoding.Default.GetBytes(userString)

            If index = -1 Then
                sWriter = New BinaryWriter(File.Open(sFile, FileMode.Append, FileAccess.Write))
            Else
                sWriter = New BinaryWriter(File.Open(sFile, FileMode.OpenOrCreate, FileAccess.Write))
                Dim lPos As Integer = 80 * index
                sWriter.BaseStream.Seek(lPos, SeekOrigin.Begin)
            End If
            sWriter.Write(b)
        Finally
            If Not sWriter Is Nothing Then sWriter.Close()
        End Try

    End Sub

    ''' <summary>
    ''' index arrives as a string and is converted to a number in the multiply. Reading at or past
    ''' end of file yields zero bytes and so an empty string, which Read_Users_from_Device treats as
    ''' the end of the records; trailing data shorter than 80 bytes comes back shorter.
    ''' </summary>
    Public Function Read_User_From_File(ByVal index As String) As String

        Dim sPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"

        If (Not System.IO.Directory.Exists(sPath)) Then
            Return ""
        End If

        Dim sFile As String = sPath + "\" + MyMillCom.DeviceSerial + ".msce"

        Dim sReader As BinaryReader = Nothing
        Dim strUserString As String = Nothing
        Dim intCounter As Integer = 0

        Try
            If (File.Exists(sFile)) Then

                sReader = New BinaryReader(File.Open(sFile, FileMode.Open, FileAccess.Read))
                Dim iPos As Integer = 80 * index
                sReader.BaseStream.Seek(iPos, SeekOrigin.Begin)
                Dim bTmp() As Byte = sReader.ReadBytes(80)
                strUserString = System.Text.Encoding.Default.GetString(bTmp)
                Return strUserString
            Else
                Return ""
            End If

        Catch ex As Exception
            ' A read failure also returns an empty string, which callers cannot tell apart from
            ' end of file.
            Return ""
        Finally
            If (Not sReader Is Nothing) Then sReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' XORs each input byte with a 32-byte table built like genPVKey's, starting at the position
    ''' given by the sum of the first eight serial bytes mod 32 and wrapping; e.g. a sum of 500
    ''' starts at 20, and the thirteenth byte wraps to position 0. Needs a serial of at least 8
    ''' bytes and a model of at least 4.
    ''' </summary>
    Private Function scrambleLoginInfo(ByVal stringToscramble As String) As String
        Dim saltString As String = ""
        Dim newSalt As String = ""
        Dim newSaltNewAddition As Integer = 0

        Dim byteArrayUserName As Byte() = Text.Encoding.Default.GetBytes(stringToscramble)

        newSalt = MyMillCom.DeviceSerial
        Dim salt As Byte() = Text.Encoding.Default.GetBytes(newSalt)

        saltString = MyMillCom.DeviceModel
        Dim pVector As Byte() = Text.Encoding.Default.GetBytes(saltString)
        Dim pkey As String = "KEY_PLACEHOLDER"
        Dim pKeyArray As Byte() = Text.Encoding.Default.GetBytes(pkey)
        Dim iKey As String = "IKEY_PLACEHOLDER"
        Dim iKeyArray As Byte() = Text.Encoding.Default.GetBytes(iKey)
        Dim ba(31) As Byte
        Dim i As Integer
        Dim dataArray(byteArrayUserName.Length - 1) As Byte

        newSaltNewAddition = 0
        For i = 0 To 7 Step 1
            newSaltNewAddition = newSaltNewAddition + salt(i)
        Next

        newSaltNewAddition = newSaltNewAddition Mod 32

        ba(0) = pKeyArray(0)
        ba(1) = pVector(0)
        ba(2) = pKeyArray(1)
        ba(3) = iKeyArray(0)
        ba(4) = pVector(1)
        ba(5) = iKeyArray(1)
        ba(6) = pKeyArray(2)
        ba(7) = iKeyArray(2)
        ba(8) = pVector(2)
        ba(9) = iKeyArray(3)
        ba(10) = pKeyArray(3)
        ba(11) = pVector(3)
        ba(12) = iKeyArray(4)
        ba(13) = pKeyArray(4)
        ba(14) = salt(0)
        ba(15) = pKeyArray(5)
        ba(16) = salt(1)
        ba(17) = pKeyArray(6)
        ba(18) = salt(2)
        ba(19) = pKeyArray(7)
        ba(20) = salt(3)
        ba(21) = iKeyArray(5)
        ba(22) = pKeyArray(8)
        ba(23) = salt(4)
        ba(24) = pKeyArray(9)
        ba(25) = salt(5)
        ba(26) = pKeyArray(10)
        ba(27) = salt(6)
        ba(28) = iKeyArray(6)
        ba(29) = pKeyArray(11)
        ba(30) = salt(7)
        ba(31) = iKeyArray(7)

        For i = 0 To (byteArrayUserName.Length - 1) Step 1
            dataArray(i) = byteArrayUserName(i) Xor ba(newSaltNewAddition)
            newSaltNewAddition = newSaltNewAddition + 1
            newSaltNewAddition = newSaltNewAddition Mod 32
        Next

        Return Text.Encoding.Default.GetString(dataArray)


    End Function

    ''' <summary>
    ''' Builds a 32-byte string interleaving the first 12 bytes of pkey, 8 of iKey, 4 of the device
    ''' model and 8 of the serial (12 + 8 + 4 + 8 = 32). scramble and descramble split it into a
    ''' 16-character password and a 16-character IV, so their keys depend on the device. A serial
    ''' under 8 bytes or a model under 4 throws inside the Try and returns an empty string, on which
    ''' their Substring calls fail.
    ''' </summary>
    Private Function genPVKey() As String
        Dim pvKeyString As String = ""
        Dim newSalt As String = ""
        Dim saltString As String = ""

        newSalt = MyMillCom.DeviceSerial
        Dim salt As Byte() = Text.Encoding.Default.GetBytes(newSalt)

        saltString = MyMillCom.DeviceModel
        Dim pVector As Byte() = Text.Encoding.Default.GetBytes(saltString)

        Dim pkey As String = "KEY_PLACEHOLDER"
        Dim pKeyArray As Byte() = Text.Encoding.Default.GetBytes(pkey)
        Dim iKey As String = "IKEY_PLACEHOLDER"
        Dim iKeyArray As Byte() = Text.Encoding.Default.GetBytes(iKey)
        Dim ba(31) As Byte
        Try
            'don't change!!!
            'this is interlaced so that if a hacker changes the pvkey using the hex editor they'll only be changing a part of this.  1/2 to be exact
            ba(0) = pKeyArray(0)
            ba(1) = pVector(0)
            ba(2) = pKeyArray(1)
            ba(3) = iKeyArray(0)
            ba(4) = pVector(1)
            ba(5) = iKeyArray(1)
            ba(6) = pKeyArray(2)
            ba(7) = iKeyArray(2)
            ba(8) = pVector(2)
            ba(9) = iKeyArray(3)
            ba(10) = pKeyArray(3)
            ba(11) = pVector(3)
            ba(12) = iKeyArray(4)
            ba(13) = pKeyArray(4)
            ba(14) = salt(0)
            ba(15) = pKeyArray(5)
            ba(16) = salt(1)
            ba(17) = pKeyArray(6)
            ba(18) = salt(2)
            ba(19) = pKeyArray(7)
            ba(20) = salt(3)
            ba(21) = iKeyArray(5)
            ba(22) = pKeyArray(8)
            ba(23) = salt(4)
            ba(24) = pKeyArray(9)
            ba(25) = salt(5)
            ba(26) = pKeyArray(10)
            ba(27) = salt(6)
            ba(28) = iKeyArray(6)
            ba(29) = pKeyArray(11)
            ba(30) = salt(7)
            ba(31) = iKeyArray(7)

            pvKeyString = Text.Encoding.Default.GetString(ba)
            Return pvKeyString

        Catch ex As Exception

            Return ""
        Finally
            ' The Finally runs after the return value is taken, so clearing these locals and
            ' arrays does not alter the returned string.
            pvKeyString = ""
            newSalt = ""
            saltString = ""
            pkey = ""
            iKey = ""
            Array.Clear(ba, 0, ba.Length)
            Array.Clear(salt, 0, salt.Length)
            Array.Clear(pVector, 0, pVector.Length)
            Array.Clear(pKeyArray, 0, pKeyArray.Length)
            Array.Clear(iKeyArray, 0, iKeyArray.Length)
        End Try

    End Function

    ''' <summary>
    ''' Produces a 12-byte salt from serial bytes 0-7 in a fixed shuffled order mixed with model
    ''' bytes 0-3. Every scramble and descramble here uses it, so stored records can only be read
    ''' back with the same serial and model. Too short a serial or model returns an empty string.
    ''' </summary>
    Public Function genSalt() As String
        Dim saltResult As String = ""
        Dim newSalt As String = ""
        Dim modelString As String = ""
        Dim byteArraySerial As Byte()
        Dim pVector As Byte()
        newSalt = MyMillCom.DeviceSerial
        byteArraySerial = Text.Encoding.Default.GetBytes(newSalt)
        modelString = MyMillCom.DeviceModel
        pVector = Text.Encoding.Default.GetBytes(modelString)

        Dim ba(11) As Byte

        Try
            ba(0) = byteArraySerial(5)
            ba(1) = pVector(2)
            ba(2) = byteArraySerial(1)
            ba(3) = byteArraySerial(3)
            ba(4) = pVector(1)
            ba(5) = byteArraySerial(2)
            ba(6) = byteArraySerial(4)
            ba(7) = byteArraySerial(0)
            ba(8) = pVector(3)
            ba(9) = byteArraySerial(7)
            ba(10) = pVector(0)
            ba(11) = byteArraySerial(6)

            saltResult = Text.Encoding.Default.GetString(ba)
            Return saltResult
        Catch ex As Exception
            Return ""
        Finally
            saltResult = ""
            newSalt = ""
            modelString = ""
            Array.Clear(ba, 0, ba.Length)
            Array.Clear(byteArraySerial, 0, byteArraySerial.Length)
            Array.Clear(pVector, 0, pVector.Length)
        End Try

    End Function

    ''' <summary>
    ''' Encrypts with AES-128 (RijndaelManaged's default 128-bit block with a 16-byte key) in CBC
    ''' mode with PKCS7 padding. The key comes from Rfc2898DeriveBytes over the first 16 characters
    ''' of genPVKey with the given salt, and the IV is characters 16-31 of genPVKey, fixed per
    ''' device, so equal inputs give equal output. Output is always a multiple of 16 bytes: 32 bytes
    ''' in give 48, 64 give 80.
    ''' </summary>
    Public Function scramble(ByVal strToScramble As String, ByVal salt As String) As String

        Try

            Dim toScramble As Byte() = Text.Encoding.Default.GetBytes(strToScramble)
            ' Rfc2898DeriveBytes rejects salts shorter than 8 bytes; padding with 'c' lifts
            ' shorter salts to that length and leaves the 12-byte genSalt value unchanged.
            salt = salt.PadRight(8, "c"c)
            Dim saltBytes As Byte() = Text.Encoding.Default.GetBytes(salt)
            Dim keySize As Integer = 256
            Dim pVectorSize As Integer = 16
            Dim rmEncryptor As ICryptoTransform
            Dim keyBytes As Byte()

            Dim DeriveBytes As Rfc2898DeriveBytes
            Dim pKeyArray As Byte()
            Dim pVectorArray As Byte()
            Dim md5Token As String = genPVKey()

            pKeyArray = System.Text.Encoding.Default.GetBytes(md5Token.Substring(0, 16))

            pVectorArray = System.Text.Encoding.Default.GetBytes(md5Token.Substring(16, 16))
            keyBytes = Nothing
            ' The value named keySize is passed as the iteration count (256), and 16 bytes are
            ' taken as the key even though that count is named pVectorSize.
            DeriveBytes = New Rfc2898DeriveBytes(pKeyArray, saltBytes, keySize)
            keyBytes = DeriveBytes.GetBytes(pVectorSize)


            Dim rm As New RijndaelManaged
            rm.Padding = PaddingMode.PKCS7
            rm.Mode = CipherMode.CBC
            rmEncryptor = rm.CreateEncryptor(keyBytes, pVectorArray)

            Dim memoryStream As New MemoryStream

            Dim CrStream As New CryptoStream(memoryStream, rmEncryptor, CryptoStreamMode.Write)
            CrStream.Write(toScramble, 0, toScramble.Length)
            CrStream.FlushFinalBlock()

            Dim retBytes As Byte() = memoryStream.ToArray()
            memoryStream.Close()
            CrStream.Close()
            ' Ciphertext bytes are returned as text through the default encoding; descramble turns
            ' them back into bytes through the same encoding, so both must keep using it.
            scramble = System.Text.Encoding.Default.GetString(retBytes)

        Catch ex As Exception
            Throw New CryptographicException("Unable to scramble", ex)
        End Try

        Return scramble
    End Function

    ''' <summary>
    ''' Reverses scramble with the same derived key, IV and padding. Input whose length is not a
    ''' multiple of 16 bytes, or whose padding does not check out, fails in FlushFinalBlock, which
    ''' sets flUnableToDescramble and throws CryptographicException.
    ''' </summary>
    Public Function descramble(ByVal strToDescramble As String, ByVal salt As String) As String

        Try


            Dim toDescramble As Byte() = Text.Encoding.Default.GetBytes(strToDescramble)

            salt = salt.PadRight(8, "c"c)
            Dim saltBytes As Byte() = Text.Encoding.Default.GetBytes(salt)
            Dim keySize As Integer = 256
            Dim pVectorSize As Integer = 16
            Dim rmDecryptor As ICryptoTransform
            Dim keyBytes As Byte()
            Dim DeriveBytes As Rfc2898DeriveBytes
            Dim pKeyArray As Byte()
            Dim pVectorArray As Byte()
            Dim md5Token As String = genPVKey()

            pKeyArray = System.Text.Encoding.Default.GetBytes(md5Token.Substring(0, 16))

            pVectorArray = System.Text.Encoding.Default.GetBytes(md5Token.Substring(16, 16))
            keyBytes = Nothing
            DeriveBytes = New Rfc2898DeriveBytes(pKeyArray, saltBytes, keySize)
            keyBytes = DeriveBytes.GetBytes(pVectorSize)

            Dim rm As New RijndaelManaged
            rm.Padding = PaddingMode.PKCS7
            rm.Mode = CipherMode.CBC
            rmDecryptor = rm.CreateDecryptor(keyBytes, pVectorArray)

            Dim memoryStream As New MemoryStream

            Dim CrStream As New CryptoStream(memoryStream, rmDecryptor, CryptoStreamMode.Write)
            CrStream.Write(toDescramble, 0, toDescramble.Length)
            CrStream.FlushFinalBlock()


            Dim retBytes As Byte() = memoryStream.ToArray()
            memoryStream.Close()
            CrStream.Close()
            descramble = System.Text.Encoding.Default.GetString(retBytes)


        Catch ex As Exception
            flUnableToDescramble = True
            Throw New CryptographicException("Unable to decrypt", ex)
        End Try

        Return descramble
    End Function
#End Region
End Class
