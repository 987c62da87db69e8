''' <summary>
''' Options dialog that shows the saved toolbar icon size as three radio buttons and forces the main
''' form's four tool strips to take up a new size. Choosing a button writes a 64, 32 or 16 pixel
''' square size to My.Settings.ToolSize and then calls Set_IconSize, which makes each strip read its
''' bound size again and lay itself out afresh. The three check boxes save the settings on every
''' toggle, and closing the dialog in any way saves them once more. MySched must be set before
''' Set_IconSize runs, since that method works only through it.
''' </summary>
Public Class SchOptions
    ''' <summary>
    ''' Main form whose FileStrip, EditStrip, DeviceStrip and ExitStrip are resized.
    ''' </summary>
    Dim MySched As Scheduler


    Public Sub New(ByVal tSched As Scheduler)

        ' This call is required by the Windows Form Designer.
        ' Add any initialization after the InitializeComponent() call.
        MySched = tSched

        InitializeComponent()

        ' Applies the stored size to the strips as soon as the dialog is built.
        Set_IconSize()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDCancel.Click
        Me.Close()
    End Sub

    Private Sub SchOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Settings.Save()
    End Sub

    Private Sub SchOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim csize As Size, cs2 As Size

        cs2.Height = 32 : cs2.Width = 32
        csize.Height = 64 : csize.Width = 64

        ' Only 64x64 and 32x32 are matched; any other stored size falls to RadioButton1. Checking
        ' a button here raises the shared CheckedChanged handler, so loading also rewrites
        ' ToolSize and resizes the strips.
        If My.Settings.ToolSize = csize Then
            RadioButton3.Checked = True
        ElseIf My.Settings.ToolSize = cs2 Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If

    End Sub

    Public Sub Set_IconSize()

        ' Mono's bindings miss the settings' change notice, so each strip reads its size again.
        MySched.FileStrip.DataBindings("ImageScalingSize").ReadValue()
        MySched.EditStrip.DataBindings("ImageScalingSize").ReadValue()
        MySched.DeviceStrip.DataBindings("ImageScalingSize").ReadValue()
        MySched.ExitStrip.DataBindings("ImageScalingSize").ReadValue()

        ' Adding and removing one temporary button makes each strip lay out its items again at the
        ' new size, and leaves its item list as it was.
        Dim Btn As New ToolStripButton
        MySched.FileStrip.Items.Add(Btn)
        MySched.FileStrip.Items.Remove(Btn)

        MySched.EditStrip.Items.Add(Btn)
        MySched.EditStrip.Items.Remove(Btn)

        MySched.DeviceStrip.Items.Add(Btn)
        MySched.DeviceStrip.Items.Remove(Btn)

        MySched.ExitStrip.Items.Add(Btn)
        MySched.ExitStrip.Items.Remove(Btn)

    End Sub

    ''' <summary>
    ''' Handles all three buttons and maps the sender's text: "Large" gives 64x64, "Medium" gives
    ''' 32x32, anything else 16x16. Checked is not tested, so the button losing its check runs this
    ''' too.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        Dim Csize As Size

        ' ToolSize is first set to a default Size and then to the chosen one.
        My.Settings.ToolSize = Csize

        If sender.text = "Large" Then
            Csize.Height = 64
            Csize.Width = 64
        ElseIf sender.text = "Medium" Then
            Csize.Height = 32
            Csize.Width = 32
        Else
            Csize.Height = 16
            Csize.Width = 16
        End If

        My.Settings.ToolSize = Csize

        Set_IconSize()

    End Sub

    ''' <summary>
    ''' Each of these handlers saves straight away rather than waiting for FormClosed.
    ''' </summary>
    Private Sub TitlesOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        My.Settings.Save()
    End Sub

    Private Sub TextOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        My.Settings.Save()
    End Sub

    Private Sub GraphicsOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        My.Settings.Save()
    End Sub

End Class
