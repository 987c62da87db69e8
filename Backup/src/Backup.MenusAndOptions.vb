' Menu, dialog and option handlers for the backup form, plus two helpers that turn big-endian
' bytes into numbers. Opening a .cbk file sets BackupFilePath and passes it to Parse_BackupFile,
' while Save As copies the file at BackupFilePath to a new name and then points BackupFilePath
' there. The radio buttons swap row 1 of TableLayoutPanel1 between the backup/restore checkbox
' panel (TableLayoutPanel2) and the clone panel (TableLayoutPanel4), with flClone recording which
' panel is showing. Checkbox choices are kept per mode in BackupChecked and RestoreChecked. The
' clone buttons pick a .clnf file and run the clone or restore between Start_BackWorker and
' Stop_BackWorker.
Imports System.IO
Imports System.Runtime.InteropServices
Imports MillCom
Imports System.IO.Ports
Imports common.Basic
Imports Globals

Partial Public Class Backup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds an unsigned 32-bit value from the first four bytes, most significant first; for
    ''' example {&amp;H01, &amp;H02, &amp;H03, &amp;H04} gives 16909060. The result is a Long, so a
    ''' top byte of &amp;H80 or more still gives a positive value, up to 4294967295. An array
    ''' shorter than four bytes, or Nothing, throws inside the Try and returns 0, which looks the
    ''' same as real zero data.
    ''' </summary>
    Private Function Convert_4byte_to_Integer(ByVal tarray() As Byte) As Long
        Try
            Dim temp_value As Long
            ' CLng widens before the shift, so the top byte is not shifted inside a Byte or
            ' Integer.
            temp_value = CLng(tarray(0)) << 24
            temp_value = temp_value Or (CLng(tarray(1)) << 16)
            temp_value = temp_value Or (CLng(tarray(2)) << 8)
            temp_value = temp_value Or tarray(3)
            Return temp_value
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a 16-bit value from the first two bytes, high byte first; for example {&amp;H12,
    ''' &amp;H34} gives 4660, and the largest result is 65535. A short or missing array returns 0.
    ''' </summary>
    Private Function Convert_2byte_to_Integer(ByVal tarray() As Byte) As Integer
        Try
            Dim temp_value As Integer
            temp_value = CInt(tarray(0)) << 8
            temp_value = temp_value Or tarray(1)
            Return temp_value
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a backup file and loads it. PrevFile is saved as soon as the dialog
    ''' returns OK, even if the extension check that follows then rejects the file.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem1.Click
        Dim OpenStream As Stream = Nothing

        Try
            OpenFileDialog1.Filter = "TALDAREN Backup Files (*.cbk)|*.cbk"
            OpenFileDialog1.FilterIndex = 1

            ' Mill setup mode starts the dialog in MillSetupDir; otherwise it starts in the Backup
            ' folder under RootFileDir.
            If flMillSetup Then
                OpenFileDialog1.InitialDirectory = MillSetupDir
            Else
                OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Backup\"
            End If

            OpenFileDialog1.FileName = ""

            'If File folder doesn't exist, create it
            If Directory.Exists(OpenFileDialog1.InitialDirectory) = False Then
                Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            End If

            OpenFileDialog1.RestoreDirectory = True
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                My.Settings.PrevFile = OpenFileDialog1.FileName
                My.Settings.Save()
                If ExtractExtension(OpenFileDialog1.FileName).ToLower = ".cbk" Then
                    ' The stream is opened and closed straight away, only to check that the file
                    ' can be opened; Parse_BackupFile reads the file again from its path. If the
                    ' open fails, the IOException handler shows the message and nothing is parsed.
                    OpenStream = OpenFileDialog1.OpenFile()
                    If Not OpenStream Is Nothing Then
                        OpenStream.Close()
                        BackupFilePath = OpenFileDialog1.FileName
                        Parse_BackupFile(BackupFilePath)
                    End If
                End If
            End If
        Catch ex As IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Closes the stream if an exception came after the open and before the Close inside
            ' the Try.
            If Not OpenStream Is Nothing Then
                OpenStream.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new backup file name, starting in the folder of the current BackupFilePath.
    ''' BackupFilePath changes, and True is returned, only when the user confirms. No .cbk extension
    ''' is added here.
    ''' </summary>
    Private Function Get_New_Filename() As Boolean
        Dim OpenStream As Stream = Nothing
        Dim NewFilename As String = Nothing
        SaveFileDialog1.Title = "Choose file to backup to..."
        SaveFileDialog1.Filter = "TALDAREN Backup Files (*.cbk)|*.cbk"
        SaveFileDialog1.InitialDirectory = ExtractPath(BackupFilePath)
        SaveFileDialog1.RestoreDirectory = True
        If Directory.Exists(ExtractPath(BackupFilePath)) = False Then
            Directory.CreateDirectory(ExtractPath(BackupFilePath))
        End If
        ' The suggested name is the device serial with .cbk, passed through Increment_Filename, in
        ' the folder of the current backup.
        SaveFileDialog1.FileName = Increment_Filename(ExtractPath(BackupFilePath) & MyMillCom.DeviceSerial & ".cbk")

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            BackupFilePath = SaveFileDialog1.FileName
            Get_New_Filename = True
        Else
            Get_New_Filename = False
        End If

    End Function

    ''' <summary>
    ''' Save As: writes a copy of the loaded backup under a name the user picks, then makes that
    ''' copy the current file.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem1.Click
        Dim OpenStream As Stream = Nothing
        Dim OldFilename As String = Nothing

        Try
            SaveFileDialog1.Filter = "TALDAREN Backup Files (*.cbk)|*.cbk"

            If flMillSetup Then
                SaveFileDialog1.InitialDirectory = MillSetupDir
            Else
                SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Backup\"
            End If

            'If backup folder doesn't exist, create it
            If Directory.Exists(SaveFileDialog1.InitialDirectory) = False Then
                Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            End If

            SaveFileDialog1.RestoreDirectory = True
            SaveFileDialog1.FileName = Increment_Filename(ExtractPath(SaveFileDialog1.InitialDirectory) & MyMillCom.DeviceSerial & ".cbk")

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Adds the extension when the typed name lacks it, so the copy always ends in
                ' .cbk.
                If ExtractExtension(SaveFileDialog1.FileName).ToLower <> ".cbk" Then
                    SaveFileDialog1.FileName = SaveFileDialog1.FileName & ".cbk"
                End If
                My.Settings.PrevFile = SaveFileDialog1.FileName
                My.Settings.Save()

                ' Temporary name in the same folder as the current backup; for example
                ' C:\Backup\123.cbk gives C:\Backup\123~.cbk. An older temporary file with that
                ' name is deleted first.
                OldFilename = ExtractPath(BackupFilePath) & Extract_Filename_Without_Extension(BackupFilePath) & "~" & ExtractExtension(BackupFilePath)

                If System.IO.File.Exists(OldFilename) = True Then
                    System.IO.File.Delete(OldFilename)
                End If
                ' The copy goes through the temporary file so that deleting an existing target
                ' below cannot lose the data, even when the user picks the file that is already
                ' loaded.
                System.IO.File.Copy(BackupFilePath, OldFilename)

                If System.IO.File.Exists(SaveFileDialog1.FileName) = True Then
                    System.IO.File.Delete(SaveFileDialog1.FileName)
                End If
                System.IO.File.Copy(OldFilename, SaveFileDialog1.FileName)

                System.IO.File.Delete(OldFilename)

                ' From here on the new file is the current backup, and the title shows its name.
                BackupFilePath = SaveFileDialog1.FileName
                Me.Text = "Backup - " & ExtractFilename(BackupFilePath)
            End If

        Catch ex As IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If Not OpenStream Is Nothing Then
                OpenStream.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form runs the form's normal closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            ' Opens the help file under the startup folder at a fixed topic ID. Errors, such as a
            ' missing help file, are shown in a message box.
            Help.ShowHelp(Me, Application.StartupPath & MyGlobals.HelpFilePath, HelpNavigator.TopicId, "930")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AboutBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutBackupToolStripMenuItem.Click
        AboutBU.ShowDialog()
    End Sub

    ''' <summary>
    ''' In normal mode the clone/restore controls are hidden. TableLayoutPanel6 then spans one
    ''' column and the second column style of TableLayoutPanel4 is removed, so the remaining column
    ''' takes the space.
    ''' </summary>
    Private Sub Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If flMillSetup = False Then
            Button3.Visible = False   'Clone/Restore Button
            Button5.Visible = False   'Clone/Restore Button
            PictureBox3.Visible = False
            TableLayoutPanel4.SetColumnSpan(TableLayoutPanel6, 1)
            TableLayoutPanel4.ColumnStyles.RemoveAt(1)

        End If
        TableLayoutPanel4.SendToBack()

        ' The main panel stays disabled while the form loads; Backup_Shown keeps it disabled when
        ' no device is found.
        TableLayoutPanel1.Enabled = False
        ' CallSettingsUpgrade is the usual flag for bringing user settings forward from an older
        ' settings store. It is cleared after Upgrade so the upgrade does not run again.
        If My.Settings.CallSettingsUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If

        Try
            ' Move_Files errors are swallowed so a failed file move does not stop the form from
            ' loading.
            MyGlobals.Move_Files("Backup")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shown fires after the form first appears, so the device check and Init_Backup run with the
    ''' window on screen.
    ''' </summary>
    Private Sub Backup_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        If Check_for_Device() Then
            UpdateMainStatus("Busy...")
            Start_BackWorker()
            ' DoEvents lets the "Busy..." status and the worker start be processed before
            ' Init_Backup blocks the UI thread.
            My.Application.DoEvents()
            Init_Backup()
        Else
            Me.Text = Me.Text & " (No Device Found)"
            UpdateStatus("No Device Found")
            TableLayoutPanel1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Select-all box: Checked ticks the backup boxes and Unchecked clears them all. Indeterminate,
    ''' which chkBackup_CheckedChanged sets for a mixed selection, matches neither branch and leaves
    ''' the boxes as they are.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAll.CheckedChanged
        Dim i As Integer
        If CheckBoxAll.CheckState = CheckState.Checked Then
            ' For a device model starting with "21", only the first three boxes (indexes 0 to 2)
            ' are ticked. This needs a model string of at least two characters.
            If MyMillCom.DeviceModel.Substring(0, 2) = "21" Then
                For i = 0 To 2
                    chkBackup(i).Checked = True
                    Button1.Enabled = True
                Next
            Else
                For i = 0 To chkBackup.Length - 1
                    chkBackup(i).Checked = True
                    Button1.Enabled = True
                Next
            End If

        ElseIf CheckBoxAll.CheckState = CheckState.Unchecked Then
            For i = 0 To chkBackup.Length - 1
                chkBackup(i).Checked = False
                Button1.Enabled = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps the select-all box and Button1 in step with the individual boxes. For example, two
    ''' boxes ticked and the rest clear gives Indeterminate with Button1 enabled. All clear, or an
    ''' empty chkBackup array, gives Unchecked with Button1 disabled.
    ''' </summary>
    Private Sub chkBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged, _
                                                                                                             CheckBox7.CheckedChanged, _
                                                                                                             CheckBox6.CheckedChanged, _
                                                                                                             CheckBox5.CheckedChanged, _
                                                                                                             CheckBox4.CheckedChanged, _
                                                                                                             CheckBox3.CheckedChanged, _
                                                                                                             CheckBox2.CheckedChanged, _
                                                                                                             CheckBox1.CheckedChanged
        Dim Checked_true As Boolean = False
        Dim Checked_false As Boolean = False
        Dim i As Integer = 0

        For i = 0 To chkBackup.Length - 1
            If chkBackup(i).Checked = False Then
                Checked_false = True
            Else
                Checked_true = True
            End If
        Next

        If Checked_true And Checked_false Then
            Me.CheckBoxAll.CheckState = CheckState.Indeterminate
            Button1.Enabled = True
        ElseIf Checked_true Then
            Me.CheckBoxAll.CheckState = CheckState.Checked
            Button1.Enabled = True
        Else
            Me.CheckBoxAll.CheckState = CheckState.Unchecked
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switches to clone mode. TableLayoutPanel2 is replaced by TableLayoutPanel4 in row 1 of
    ''' TableLayoutPanel1, and flClone is set so the backup/restore handler can swap them back.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' flChecked is True only while this block runs, so a nested CheckedChanged raised by the
        ' layout changes is ignored.
        If flChecked = False Then

            ' The event also fires on the button that is being unchecked; only the newly checked
            ' button does the work.
            If sender.Checked = False Then
                Return
            End If
            Label3.Visible = False
            Panel2.Visible = False
            Label1.Visible = False
            TableLayoutPanel7.Visible = False
            Panel3.Visible = False
            Me.Text = "Backup"

            flChecked = True
            TableLayoutPanel1.Controls.Remove(TableLayoutPanel2)
            TableLayoutPanel1.Controls.Add(TableLayoutPanel4, 0, 1)
            TableLayoutPanel4.Dock = DockStyle.Fill
            Create_File_Bank_Table()
            flClone = True
            flChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the backup (RadioButton1) and restore (RadioButton2) buttons. The
    ''' outgoing button returns at once, so only the newly checked mode runs the rest. Any exception
    ''' is swallowed.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, _
                                                                                                                RadioButton2.CheckedChanged
        Try

            If sender.Checked = False Then
                Return
            End If


            ' Coming from clone mode, the backup/restore panel is put back in row 1 before the
            ' mode is set up.
            If flClone = True Then
                TableLayoutPanel1.Controls.Remove(TableLayoutPanel4)
                TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 1)
                flClone = False
            End If

            'Initialize Main form to Backup
            Panel2.Visible = False
            Panel3.Visible = False
            Me.Text = "Backup - " & ExtractFilename(BackupFilePath)
            UpdateProgress1(0, True)
            UpdateProgress2(0, True)
            Dim i As Integer

            'Enable all checkboxes
            For i = 0 To chkBackup.Length - 1
                chkBackup(i).Enabled = True
            Next


            'If radiobutton for backup was checked, save checked state on restore
            If RadioButton1.Checked Then
                For i = 0 To chkBackup.Length - 1
                    RestoreChecked(i) = chkBackup(i).Checked
                Next
            ElseIf RadioButton2.Checked Then
                For i = 0 To chkBackup.Length - 1
                    BackupChecked(i) = chkBackup(i).Checked
                Next
            End If

            If RadioButton1.Checked = True Then
                'Initialize Checkboxes to backup
                For i = 0 To chkBackup.Length - 1
                    chkBackup(i).Checked = BackupChecked(i)
                Next

                ' With no file loaded, no section can be restored, so every restore flag is
                ' cleared.
                If BackupFilePath = String.Empty Then
                    Me.Text = "Backup"

                    For i = 0 To chkBackup.Length - 1
                        chkRestoreFlgs(i) = False
                    Next
                Else
                    Me.Text = "Backup - " & ExtractFilename(BackupFilePath)
                End If


                TableLayoutPanel2.BackColor = Color.FromArgb(192, 255, 192)
                Button1.Text = "Backup"
                PictureBox2.Image = My.Resources.Carillon_to_File
            ElseIf RadioButton2.Checked = True Then
                'Initialize Checkboxes to restore
                For i = 0 To chkBackup.Length - 1
                    chkBackup(i).Checked = RestoreChecked(i)
                Next
                If BackupFilePath = String.Empty Then
                    Me.Text = "Restore"

                    For i = 0 To chkBackup.Length - 1
                        chkRestoreFlgs(i) = False
                    Next
                Else
                    Me.Text = "Restore - " & ExtractFilename(BackupFilePath)
                End If

                TableLayoutPanel2.BackColor = Color.FromArgb(192, 255, 255)
                Button1.Text = "Restore"
                PictureBox2.Image = My.Resources.File_to_Carillon
                ' In restore mode a box stays enabled only when chkRestoreFlgs marks that section
                ' as restorable from the loaded file.
                For i = 0 To chkBackup.Length - 1
                    chkBackup(i).Enabled = chkRestoreFlgs(i)
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clone button: clears progress and hides the result panels, then clones the device to a .clnf
    ''' file the user picks. An empty name means the user cancelled or an error was already shown,
    ''' and nothing runs.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim SavedFilename As String

        UpdateProgress1(0, True)
        UpdateProgress2(0, True)
        Label3.Visible = False
        Panel2.Visible = False
        Label1.Visible = False
        TableLayoutPanel7.Visible = False
        Panel3.Visible = False

        SavedFilename = Get_Clone_File_to_Save()
        If SavedFilename <> "" Then
            Try
                ' strTask names the task before the worker is started.
                strTask = "Clone Device Flash"
                Start_BackWorker()
                Me.Text = "Backup - " & ExtractFilename(SavedFilename)
                UpdateMainStatus("Cloning...")
                Clone_File(SavedFilename)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' The worker is stopped in Finally so it ends even when the clone throws. Errors
                ' from the clone itself are shown in a message box.
                Stop_BackWorker()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Restore-from-clone button: same flow as the clone button, but it reads a chosen .clnf file
    ''' through Clone_File_Restore.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim SavedFilename As String

        UpdateProgress1(0, True)
        UpdateProgress2(0, True)
        Label3.Visible = False
        Panel2.Visible = False
        Label1.Visible = False
        TableLayoutPanel7.Visible = False
        Panel3.Visible = False

        SavedFilename = Get_Clone_File_to_Restore()
        If SavedFilename <> "" Then
            Try
                strTask = "Restore Device Flash"
                Start_BackWorker()
                Me.Text = "Backup - " & ExtractFilename(SavedFilename)
                UpdateMainStatus("Restoring...")
                Clone_File_Restore(SavedFilename)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Runs whether or not the restore threw, so the worker is stopped after an error
                ' as well.
                Stop_BackWorker()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the chosen .clnf path, or "" on cancel or error. Callers treat "" as "do nothing".
    ''' </summary>
    Private Function Get_Clone_File_to_Restore() As String
        Dim OpenStream As Stream = Nothing
        Try
            OpenFileDialog1.Filter = "TALDAREN Clone Files (*.clnf)|*.clnf"
            OpenFileDialog1.FilterIndex = 1
            If flMillSetup Then
                OpenFileDialog1.InitialDirectory = MillSetupDir
            Else
                OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Backup\"
            End If

            OpenFileDialog1.FileName = ""

            'If File folder doesn't exist, create it
            If Directory.Exists(OpenFileDialog1.InitialDirectory) = False Then
                Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            End If

            OpenFileDialog1.RestoreDirectory = True
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Adds the .clnf extension when the name lacks it; the resulting path is returned
                ' whether or not such a file exists.
                If ExtractExtension(OpenFileDialog1.FileName).ToLower <> ".clnf" Then
                    OpenFileDialog1.FileName = OpenFileDialog1.FileName & ".clnf"
                End If
                Return OpenFileDialog1.FileName
            Else
                Return ""
            End If
        Catch ex As IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the path to clone into, or "" on cancel or error. The suggested name is the device
    ''' serial with .clnf, passed through Increment_Filename.
    ''' </summary>
    Private Function Get_Clone_File_to_Save() As String
        Try
            SaveFileDialog1.Filter = "TALDAREN Clone Files (*.clnf)|*.clnf"

            If flMillSetup Then
                SaveFileDialog1.InitialDirectory = MillSetupDir
            Else
                SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Backup\"
            End If

            'If backup folder doesn't exist, create it
            If Directory.Exists(SaveFileDialog1.InitialDirectory) = False Then
                Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            End If

            SaveFileDialog1.RestoreDirectory = True
            SaveFileDialog1.FileName = Increment_Filename(ExtractPath(SaveFileDialog1.InitialDirectory) & MyMillCom.DeviceSerial & ".clnf")

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                If ExtractExtension(SaveFileDialog1.FileName).ToLower <> ".clnf" Then
                    SaveFileDialog1.FileName = SaveFileDialog1.FileName & ".clnf"
                End If
                ' Any file already at the chosen path is deleted before the path is returned, so
                ' Clone_File starts with no file at that path.
                If System.IO.File.Exists(SaveFileDialog1.FileName) = True Then
                    System.IO.File.Delete(SaveFileDialog1.FileName)
                End If
                Return SaveFileDialog1.FileName
            Else
                Return ""
            End If
        Catch ex As IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        Finally

        End Try
    End Function

End Class
