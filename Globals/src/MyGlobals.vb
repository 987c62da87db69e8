' Holds application-wide state in module-level fields and persists settings through one shared
' AppSettingsManager: each setter removes, re-adds and saves a single key, and each getter falls
' back to a default when the key is absent or reading fails. Get_Root_Dir resolves and creates the
' working root folder into RootFileDir, and Move_Files then uses it as the destination for files
' seeded in the common application-data MillSuite folder, so Get_Root_Dir must run first. A
' schedules file in that same common folder holds one line per serial and schedule type.
' Write_Schedule_to_File updates that file and the schedule fields, and Read_Schedule_from_File
' loads the fields back for one serial.
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.IO
Imports System.IO.Compression
Imports MillCom
Imports datetimeconversions
Imports MillCom.UserManagement

Public Module MyGlobals

    ''' <summary>
    ''' Single settings manager shared by every getter and setter below, fetched once when the
    ''' module is first used.
    ''' </summary>
    Private cm As AppSettingsManager = AppSettingsManager.GetManager

    Public HelpFilePath As String = "\docs\millennium-suite.chm"
    Public tmpHandle As Integer = 0

    ''' <summary>
    ''' Filled in by Get_Root_Dir and read by Move_Files; while still empty, Move_Files builds
    ''' destinations starting at the drive root ("\" + Dir + "\").
    ''' </summary>
    Public RootFileDir As String = ""
    ''' <summary>
    ''' Reset to True and then refreshed from the stored setting on every Get_Root_Dir call.
    ''' </summary>
    Public flSavetoUserFolders As Boolean = True
    Public flRunServeratStartup As Boolean = False

    Public AppServer As String = String.Empty

    'time server
    Public NistServer As String = String.Empty
    Public typeNTP As Boolean = False
    ''' <summary>
    ''' Set by Write_Schedule_to_File and Read_Schedule_from_File for type "0000"; the ten
    ''' ScheduleMacro fields below map to types "7930" through "7939" in digit order.
    ''' </summary>
    Public ScheduleFile As String = ""
    Public ScheduleMacro0 As String = ""
    Public ScheduleMacro1 As String = ""
    Public ScheduleMacro2 As String = ""
    Public ScheduleMacro3 As String = ""
    Public ScheduleMacro4 As String = ""
    Public ScheduleMacro5 As String = ""
    Public ScheduleMacro6 As String = ""
    Public ScheduleMacro7 As String = ""
    Public ScheduleMacro8 As String = ""
    Public ScheduleMacro9 As String = ""

    ''' <summary>
    ''' Working paths for Move_Files, overwritten on each call and kept only as module state.
    ''' </summary>
    Private SourceDir As String = ""
    Private DestDir As String = ""


#Region "Config File Setting Handlers"

    ''' <summary>
    ''' Each setter follows the same pattern: if the manager reports the key, it is removed, then
    ''' re-added with the new value and saved; any exception is swallowed, so a failed save leaves
    ''' the old value without notice.
    ''' </summary>
    Public Sub Set_AppServer(ByVal [server] As String)
        Try
            If cm("AppServer") Then
                cm.Remove("AppServer")
            End If
            cm.AddValue("AppServer", [server])
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string when the key is missing or the lookup throws.
    ''' </summary>
    Public Function Get_AppServer() As String
        Dim str As String = String.Empty
        Try
            If cm("AppServer") Then
                str = cm.GetValue("AppServer")
            End If
        Catch ex As Exception
        End Try
        Return str
    End Function

    ''' <summary>
    ''' The Boolean is passed straight to AddValue, and the getter reads it back through an implicit
    ''' conversion to Boolean.
    ''' </summary>
    Public Sub Set_flRunServeratStartup(ByVal [flrunserver] As Boolean)
        Try
            If cm("flRunServer") Then
                cm.Remove("flRunServer")
            End If
            cm.AddValue("flRunServer", [flrunserver])
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defaults to False; a stored value that cannot convert to Boolean throws inside the Try and
    ''' also yields False.
    ''' </summary>
    Public Function Get_flRunServeratStartup() As Boolean
        Dim bl As Boolean = False
        Try
            If cm("flRunServer") Then
                bl = cm.GetValue("flRunServer")
            End If
        Catch ex As Exception
        End Try
        Return bl
    End Function

    Public Sub Set_TimeServer(ByVal [server] As String)
        Try
            If cm("TimeServer") Then
                cm.Remove("TimeServer")
            End If
            cm.AddValue("TimeServer", [server])
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    Public Function Get_TimeServer() As String
        Dim str As String = String.Empty
        Try
            If cm("TimeServer") Then
                str = cm.GetValue("TimeServer")
            End If
        Catch ex As Exception
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Stores the flag as the text "1" or "0" rather than as a Boolean.
    ''' </summary>
    Public Sub Set_typeNTP(ByVal tmpNTP As Boolean)
        Try
            If cm("typeNTP") Then
                cm.Remove("typeNTP")
            End If
            Dim str As String = "0"
            If tmpNTP Then
                str = "1"
            End If
            cm.AddValue("typeNTP", str)
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defaults to True, and only a stored "0" turns it False: a missing key leaves str empty, and
    ''' any other text keeps True, so "1", "yes" and absent all read as True.
    ''' </summary>
    Public Function Get_typeNTP() As Boolean
        Dim str As String = String.Empty
        Dim bl As Boolean = True
        Try
            If cm("typeNTP") Then
                str = cm.GetValue("typeNTP")
            End If
            If str = "0" Then
                bl = False
            End If
        Catch ex As Exception
        End Try
        Return bl
    End Function

    Public Function Get_Root_Dir()
        Try
            RootFileDir = ""
            flSavetoUserFolders = True
            If cm("MainRootDir") Then
                RootFileDir = cm.GetValue("MainRootDir")
                'make sure that directory exists, else set to blank
                Try
                    If Not Directory.Exists(RootFileDir) Then
                        Directory.CreateDirectory(RootFileDir)
                    End If
                Catch ex As Exception
                End Try
                If Not Directory.Exists(RootFileDir) Then
                    RootFileDir = ""
                End If
            End If

            flSavetoUserFolders = Get_flUserFolders()

            If RootFileDir = "" Then 'there is no root directory set
                RootFileDir = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\MillSuite"
            Else
                If flSavetoUserFolders Then
                    RootFileDir = RootFileDir + "\MillSuite\" + Environment.UserName
                Else
                    RootFileDir = RootFileDir + "\MillSuite"
                End If
            End If
            If Not Directory.Exists(RootFileDir) Then
                Directory.CreateDirectory(RootFileDir)
            End If
            Return RootFileDir
        Catch ex As Exception
            RootFileDir = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\MillSuite"
            Throw ex
        End Try
    End Function

    Public Sub Set_Root_Dir(ByVal dir As String)
        Try
            If cm("MainRootDir") Then
                cm.Remove("MainRootDir")
            End If
            cm.AddValue("MainRootDir", dir)
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the raw stored root, without the MillSuite or user suffixes, and blank when it is
    ''' unset or no longer exists; unlike Get_Root_Dir it never creates anything.
    ''' </summary>
    Public Function Get_Root_Value() As String
        Dim str As String = ""
        Try
            If cm("MainRootDir") Then
                str = cm.GetValue("MainRootDir")
                If Not Directory.Exists(str) Then
                    str = ""
                End If
            End If
        Catch ex As Exception
        End Try
        Return str
    End Function

    Public Sub Set_flUserFolders(ByVal fluser As Boolean)
        Try
            If cm("flUserFolders") Then
                cm.Remove("flUserFolders")
            End If
            cm.AddValue("flUserFolders", fluser)
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defaults to True, so per-user subfolders are used unless the setting was explicitly saved as
    ''' False.
    ''' </summary>
    Public Function Get_flUserFolders() As Boolean
        Dim bl As Boolean = True
        Try
            If cm("flUserFolders") Then
                bl = cm.GetValue("flUserFolders")
            End If
        Catch ex As Exception
        End Try
        Return bl
    End Function


    Public Sub Set_tmpHandle(ByVal Handle As String)
        Try
            If cm("tmpAdminHandle") Then
                cm.Remove("tmpAdminHandle")
            End If
            cm.AddValue("tmpAdminHandle", Handle)
            cm.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An absent key, an empty value or a failed lookup all come back as "0".
    ''' </summary>
    Public Function Get_tmpHandle_Value() As String
        Dim str As String = ""
        Try
            If cm("tmpAdminHandle") Then
                str = cm.GetValue("tmpAdminHandle")
            End If
        Catch ex As Exception
        End Try
        If str = "" Then
            str = "0"
        End If
        Return str
    End Function

#End Region

    ''' <summary>
    ''' Source is CommonApplicationData\MillSuite\&lt;Dir&gt;; the "cmsfiles" folder is copied into
    ''' the root itself, while any other name gets a matching subfolder under RootFileDir.
    ''' </summary>
    Public Sub Move_Files(ByVal Dir As String)
        Try
            SourceDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite\" + Dir
            If Dir = "cmsfiles" Then
                DestDir = RootFileDir + "\"
            Else
                DestDir = RootFileDir + "\" + Dir + "\"
            End If
            If Not Directory.Exists(DestDir) Then
                Directory.CreateDirectory(DestDir)
            End If
            If Not SourceDir = "" And Not DestDir = "" Then
                If Directory.Exists(SourceDir) Then
                    Dim di As New DirectoryInfo(SourceDir)
                    Dim fiArr As FileSystemInfo() = di.GetFileSystemInfos()
                    Dim fri As FileSystemInfo
                    For Each fri In fiArr
                        ' Entries with an empty extension are skipped, so files without an
                        ' extension and most directories are never passed on.
                        If Not fri.Extension = Nothing Then
                            Move_File_to_Dir(fri, DestDir)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' File.Copy leaves the source in place. A hidden "&lt;name&gt;_h" marker beside the copy
    ''' records that it was delivered once; while that marker exists, the file is never copied
    ''' again, even if the source changes.
    ''' </summary>
    Private Sub Move_File_to_Dir(ByVal fInfo As FileSystemInfo, ByVal DestFolder As String)
        Try
            ' Directories that reach here fail this check and are ignored.
            If File.Exists(fInfo.FullName) Then
                If Not Directory.Exists(DestFolder) Then
                    Directory.CreateDirectory(DestFolder)
                End If
                If Not File.Exists(DestFolder + fInfo.Name + "_h") Then
                    File.Delete(DestFolder + fInfo.Name)
                    File.Copy(fInfo.FullName, DestFolder + fInfo.Name, True)
                    File.Delete(DestFolder + fInfo.Name + "_h")
                    ' The marker is created after the copy, so a copy interrupted before this
                    ' point is retried on the next call.
                    File.Create(DestFolder + fInfo.Name + "_h")
                    If (File.Exists(DestFolder + fInfo.Name)) Then
                        File.SetAttributes(DestFolder + fInfo.Name, FileAttributes.ReadOnly)
                    End If
                    If (File.Exists(DestFolder + fInfo.Name + "_h")) Then
                        File.SetAttributes(DestFolder + fInfo.Name + "_h", FileAttributes.Hidden)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the value big-endian into four bytes. For example, 258 gives 0, 0, 1, 2, since
    ''' Floor(258/256) Mod 256 is 1 and 258 Mod 256 is 2. The bytes are then decoded with the system
    ''' default encoding, so values above 127 map to whatever characters that encoding assigns. A
    ''' negative input makes the Byte conversions overflow, and that exception is rethrown.
    ''' </summary>
    Function Integer_to_4bytes(ByVal tInt As Integer) As String
        Try
            Dim tmpInt As Integer = tInt
            Dim bytes(3) As Byte
            If tmpInt > 4294967295 Then
                Throw New ArgumentException("Integer must be smaller than 4294967295!")
            Else
                bytes(0) = Math.Floor(tmpInt / 16777216)
                bytes(1) = Math.Floor(tmpInt / 65536) Mod 256
                bytes(2) = Math.Floor(tmpInt / 256) Mod 256
                bytes(3) = tmpInt Mod 256

                Return System.Text.Encoding.Default.GetString(bytes)

            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the lines of CommonApplicationData\MillSuite\&lt;serial&gt;.alab, or Nothing when
    ''' the folder or file is missing or the read throws.
    ''' </summary>
    Public Function Read_AppLabels_from_File(ByVal serial As String) As String()
        Dim fileLoc As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
        Dim lblArr() As String = Nothing
        If Directory.Exists(fileLoc) Then
            Try
                Dim schFile As String
                schFile = fileLoc + "\" + serial + ".alab"
                If File.Exists(schFile) Then
                    lblArr = File.ReadAllLines(schFile)
                Else
                    Return Nothing
                End If
            Catch ex As Exception
            End Try
        End If
        Return lblArr
    End Function

    ''' <summary>
    ''' Each line is the serial, the 4-character type and the file name run together. For example,
    ''' serial "AB123456", type "7932" and "macro.mcr" give "AB1234567932macro.mcr".
    ''' </summary>
    Public Sub Write_Schedule_to_File(ByVal serial As String, ByVal schType As String, ByVal fileName As String)
        Dim fileLoc As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
        If Not Directory.Exists(fileLoc) Then
            Directory.CreateDirectory(fileLoc)
        End If

        Dim sw As StreamWriter = Nothing
        Dim schString As String = serial + schType + fileName
        ' Unlike Read_Schedule_from_File, the macro fields get the bare file name here, without
        ' the appended space and type code; unknown types update no field but are still written to
        ' the file.
        If schType = "0000" Then
            ScheduleFile = fileName
        ElseIf schType = "7930" Then
            ScheduleMacro0 = fileName
        ElseIf schType = "7931" Then
            ScheduleMacro1 = fileName
        ElseIf schType = "7932" Then
            ScheduleMacro2 = fileName
        ElseIf schType = "7933" Then
            ScheduleMacro3 = fileName
        ElseIf schType = "7934" Then
            ScheduleMacro4 = fileName
        ElseIf schType = "7935" Then
            ScheduleMacro5 = fileName
        ElseIf schType = "7936" Then
            ScheduleMacro6 = fileName
        ElseIf schType = "7937" Then
            ScheduleMacro7 = fileName
        ElseIf schType = "7938" Then
            ScheduleMacro8 = fileName
        ElseIf schType = "7939" Then
            ScheduleMacro9 = fileName
        End If

        Try
            Dim schFile As String = fileLoc + "\schedules.lsch"
            If File.Exists(schFile) Then
                Dim fileArr() As String = File.ReadAllLines(schFile)
                Dim flFoundSerial As Boolean = False
                Dim i As Integer
                For i = 0 To fileArr.Length - 1
                    ' The 12-character key is serial plus type, so a serial only matches if it is
                    ' 8 characters; a shorter line matches nothing. Every matching line is replaced;
                    ' if none match, the entry is appended.
                    If Left(fileArr(i), 12) = serial + schType Then
                        flFoundSerial = True
                        fileArr(i) = schString
                    End If
                Next
                ' Matched lines are rewritten in place through WriteAllLines, so the writer stays
                ' Nothing on that path and only the append and new-file branches need closing in
                ' Finally.
                If flFoundSerial Then
                    File.WriteAllLines(schFile, fileArr)
                Else
                    sw = New StreamWriter(schFile, True)
                    sw.WriteLine(schString)
                End If
            Else
                sw = New StreamWriter(schFile)
                sw.WriteLine(schString)
            End If
        Catch ex As Exception
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Scans every line whose first 8 characters equal the serial. Characters 8 to 11 select the
    ''' field, and the rest of the line is the file name; when several lines share a serial and
    ''' type, the last one wins. Fields for types not found keep their previous values rather than
    ''' being cleared.
    ''' </summary>
    Public Sub Read_Schedule_from_File(ByVal serial As String)
        Dim fileLoc As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\MillSuite"
        If Not Directory.Exists(fileLoc) Then
            Directory.CreateDirectory(fileLoc)
        End If
        Try
            Dim schFile As String = fileLoc + "\schedules.lsch"
            If File.Exists(schFile) Then
                Dim fileArr() As String = File.ReadAllLines(schFile)
                Dim flFoundSerial As Boolean = False
                Dim i As Integer
                For i = 0 To fileArr.Length - 1
                    If Left(fileArr(i), 8) = serial Then
                        ' A matching line shorter than 12 characters makes Substring throw; the
                        ' outer Catch then ends the scan and later lines are not read.
                        Dim tStr As String = fileArr(i).Substring(8, 4)
                        If tStr = "0000" Then
                            ScheduleFile = fileArr(i).Substring(12, fileArr(i).Length - 12)
                        ElseIf tStr = "7930" Then
                            ' Macro fields get a space and the type code appended. For example,
                            ' "AB1234567932macro.mcr" sets ScheduleMacro2 to "macro.mcr 7932",
                            ' while a "0000" line sets ScheduleFile to just the name.
                            ScheduleMacro0 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7931" Then
                            ScheduleMacro1 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7932" Then
                            ScheduleMacro2 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7933" Then
                            ScheduleMacro3 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7934" Then
                            ScheduleMacro4 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7935" Then
                            ScheduleMacro5 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7936" Then
                            ScheduleMacro6 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7937" Then
                            ScheduleMacro7 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7938" Then
                            ScheduleMacro8 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        ElseIf tStr = "7939" Then
                            ScheduleMacro9 = fileArr(i).Substring(12, fileArr(i).Length - 12) + " " + tStr
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

End Module
