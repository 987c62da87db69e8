' Menu and toolbar handlers on the main form for page setup, printing, print preview, select all
' and exit. They share the PrintSettings field: page setup and the print dialog replace it on OK,
' and print and preview read it. Print and preview both take ListView2 from the SchedList shown in
' the active tab, with "Scheduler - " and that form's text as the title. Open_PrintDialog also
' swaps the margins round when the user changes the orientation. Errors from page setup, print and
' preview are shown in a message box, and errors from select all are dropped.
Partial Public Class Scheduler
    Inherits System.Windows.Forms.Form

    Private Sub PrinterSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        Try
            ' The dialog starts from the shared PrintSettings, so it shows the last printer and
            ' page chosen.
            PageSetupDialog1.PageSettings = PrintSettings.DefaultPageSettings
            PageSetupDialog1.PrinterSettings = PrintSettings
            PageSetupDialog1.AllowOrientation = True
            PageSetupDialog1.AllowPaper = True
            PageSetupDialog1.AllowMargins = True
            PageSetupDialog1.AllowPrinter = True

            ' Cancel leaves PrintSettings as it was. OK stores the dialog's settings for later
            ' prints and previews.
            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintSettings = PageSetupDialog1.PrinterSettings
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Page setup error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScheduleToolStripMenuItem.Click
        Try
            ' The list is printed only after the dialog returns OK. A failed cast, when the active
            ' tab holds some other form, is caught below and reported.
            If Open_PrintDialog() Then
                Dim MyPrint As New PrintList.PrintList(CType(TabStrip1.ActiveTab.Form, SchedList).ListView2, PrintSettings, "Scheduler - " & CType(TabStrip1.ActiveTab.Form, SchedList).Text)
                MyPrint.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewScheduleToolStripMenuItem.Click
        Try
            ' Preview skips the print dialog and uses PrintSettings as it stands.
            Dim MyPrint As New PrintList.PrintList(CType(TabStrip1.ActiveTab.Form, SchedList).ListView2, PrintSettings, "Scheduler - " & CType(TabStrip1.ActiveTab.Form, SchedList).Text)
            MyPrint.PrintPreview()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Open_PrintDialog() As Boolean
        ' If anything here throws, the error is passed on to the caller, which reports it, and
        ' nothing is printed.
        Try

            PrintDialog1.PrinterSettings = PrintSettings

            ' The orientation is noted before the dialog opens, so a change made in the dialog can
            ' be found afterwards.
            Dim Lands As Boolean = PrintSettings.DefaultPageSettings.Landscape

            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                PrintSettings = PrintDialog1.PrinterSettings

                ' For landscape to portrait, margins L10 R20 T30 B40 become L30 R40 T20 B10. The
                ' cloned settings are read for the old values while the live ones are rewritten.
                If Lands And Not PrintSettings.DefaultPageSettings.Landscape Then

                    Dim LastPrinted As New Drawing.Printing.PageSettings
                    LastPrinted = PrintSettings.DefaultPageSettings.Clone

                    PrintSettings.DefaultPageSettings.Margins.Left = LastPrinted.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Right = LastPrinted.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Top = LastPrinted.Margins.Right
                    PrintSettings.DefaultPageSettings.Margins.Bottom = LastPrinted.Margins.Left

                ElseIf Not Lands And PrintSettings.DefaultPageSettings.Landscape Then

                    Dim LastPrinted As New Drawing.Printing.PageSettings
                    LastPrinted = PrintSettings.DefaultPageSettings.Clone

                    PrintSettings.DefaultPageSettings.Margins.Left = LastPrinted.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Right = LastPrinted.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Top = LastPrinted.Margins.Left
                    PrintSettings.DefaultPageSettings.Margins.Bottom = LastPrinted.Margins.Right

                End If


                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            ' Any failure here is ignored silently, for example when the active tab does not hold
            ' a SchedList.
            CType(TabStrip1.ActiveTab.Form, SchedList).SchedList_SelectAll()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Closes the main form.
        Me.Close()
    End Sub

    Private Delegate Sub ClearStatusModeDelegate()
    Private Delegate Sub UpdateMainStatusDelegate(ByVal maintxt As String)

End Class
