<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WeeklySched
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadDevice = New System.Windows.Forms.RadioButton
        Me.Rad0 = New System.Windows.Forms.RadioButton
        Me.MacroLabel0 = New System.Windows.Forms.Label
        Me.Rad1 = New System.Windows.Forms.RadioButton
        Me.MacroLabel1 = New System.Windows.Forms.Label
        Me.Rad2 = New System.Windows.Forms.RadioButton
        Me.MacroLabel2 = New System.Windows.Forms.Label
        Me.Rad3 = New System.Windows.Forms.RadioButton
        Me.MacroLabel3 = New System.Windows.Forms.Label
        Me.Rad4 = New System.Windows.Forms.RadioButton
        Me.MacroLabel4 = New System.Windows.Forms.Label
        Me.Rad5 = New System.Windows.Forms.RadioButton
        Me.MacroLabel5 = New System.Windows.Forms.Label
        Me.Rad6 = New System.Windows.Forms.RadioButton
        Me.MacroLabel6 = New System.Windows.Forms.Label
        Me.Rad7 = New System.Windows.Forms.RadioButton
        Me.MacroLabel7 = New System.Windows.Forms.Label
        Me.Rad8 = New System.Windows.Forms.RadioButton
        Me.MacroLabel8 = New System.Windows.Forms.Label
        Me.Rad9 = New System.Windows.Forms.RadioButton
        Me.MacroLabel9 = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RadDevice
        '
        Me.RadDevice.AutoSize = True
        Me.RadDevice.Checked = True
        Me.RadDevice.TabStop = True
        Me.RadDevice.Location = New System.Drawing.Point(12, 12)
        Me.RadDevice.Name = "RadDevice"
        Me.RadDevice.Size = New System.Drawing.Size(160, 17)
        Me.RadDevice.TabIndex = 0
        Me.RadDevice.Text = "Active device schedule"
        Me.RadDevice.UseVisualStyleBackColor = True
        '
        'Rad0
        '
        Me.Rad0.AutoSize = True
        Me.Rad0.Location = New System.Drawing.Point(12, 38)
        Me.Rad0.Name = "Rad0"
        Me.Rad0.Size = New System.Drawing.Size(70, 17)
        Me.Rad0.TabIndex = 1
        Me.Rad0.Text = "Macro 0"
        Me.Rad0.UseVisualStyleBackColor = True
        '
        'MacroLabel0
        '
        Me.MacroLabel0.AutoSize = True
        Me.MacroLabel0.Location = New System.Drawing.Point(90, 40)
        Me.MacroLabel0.Name = "MacroLabel0"
        Me.MacroLabel0.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel0.TabIndex = 2
        Me.MacroLabel0.Text = ""
        '
        'Rad1
        '
        Me.Rad1.AutoSize = True
        Me.Rad1.Location = New System.Drawing.Point(12, 63)
        Me.Rad1.Name = "Rad1"
        Me.Rad1.Size = New System.Drawing.Size(70, 17)
        Me.Rad1.TabIndex = 3
        Me.Rad1.Text = "Macro 1"
        Me.Rad1.UseVisualStyleBackColor = True
        '
        'MacroLabel1
        '
        Me.MacroLabel1.AutoSize = True
        Me.MacroLabel1.Location = New System.Drawing.Point(90, 65)
        Me.MacroLabel1.Name = "MacroLabel1"
        Me.MacroLabel1.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel1.TabIndex = 4
        Me.MacroLabel1.Text = ""
        '
        'Rad2
        '
        Me.Rad2.AutoSize = True
        Me.Rad2.Location = New System.Drawing.Point(12, 88)
        Me.Rad2.Name = "Rad2"
        Me.Rad2.Size = New System.Drawing.Size(70, 17)
        Me.Rad2.TabIndex = 5
        Me.Rad2.Text = "Macro 2"
        Me.Rad2.UseVisualStyleBackColor = True
        '
        'MacroLabel2
        '
        Me.MacroLabel2.AutoSize = True
        Me.MacroLabel2.Location = New System.Drawing.Point(90, 90)
        Me.MacroLabel2.Name = "MacroLabel2"
        Me.MacroLabel2.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel2.TabIndex = 6
        Me.MacroLabel2.Text = ""
        '
        'Rad3
        '
        Me.Rad3.AutoSize = True
        Me.Rad3.Location = New System.Drawing.Point(12, 113)
        Me.Rad3.Name = "Rad3"
        Me.Rad3.Size = New System.Drawing.Size(70, 17)
        Me.Rad3.TabIndex = 7
        Me.Rad3.Text = "Macro 3"
        Me.Rad3.UseVisualStyleBackColor = True
        '
        'MacroLabel3
        '
        Me.MacroLabel3.AutoSize = True
        Me.MacroLabel3.Location = New System.Drawing.Point(90, 115)
        Me.MacroLabel3.Name = "MacroLabel3"
        Me.MacroLabel3.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel3.TabIndex = 8
        Me.MacroLabel3.Text = ""
        '
        'Rad4
        '
        Me.Rad4.AutoSize = True
        Me.Rad4.Location = New System.Drawing.Point(12, 138)
        Me.Rad4.Name = "Rad4"
        Me.Rad4.Size = New System.Drawing.Size(70, 17)
        Me.Rad4.TabIndex = 9
        Me.Rad4.Text = "Macro 4"
        Me.Rad4.UseVisualStyleBackColor = True
        '
        'MacroLabel4
        '
        Me.MacroLabel4.AutoSize = True
        Me.MacroLabel4.Location = New System.Drawing.Point(90, 140)
        Me.MacroLabel4.Name = "MacroLabel4"
        Me.MacroLabel4.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel4.TabIndex = 10
        Me.MacroLabel4.Text = ""
        '
        'Rad5
        '
        Me.Rad5.AutoSize = True
        Me.Rad5.Location = New System.Drawing.Point(12, 163)
        Me.Rad5.Name = "Rad5"
        Me.Rad5.Size = New System.Drawing.Size(70, 17)
        Me.Rad5.TabIndex = 11
        Me.Rad5.Text = "Macro 5"
        Me.Rad5.UseVisualStyleBackColor = True
        '
        'MacroLabel5
        '
        Me.MacroLabel5.AutoSize = True
        Me.MacroLabel5.Location = New System.Drawing.Point(90, 165)
        Me.MacroLabel5.Name = "MacroLabel5"
        Me.MacroLabel5.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel5.TabIndex = 12
        Me.MacroLabel5.Text = ""
        '
        'Rad6
        '
        Me.Rad6.AutoSize = True
        Me.Rad6.Location = New System.Drawing.Point(12, 188)
        Me.Rad6.Name = "Rad6"
        Me.Rad6.Size = New System.Drawing.Size(70, 17)
        Me.Rad6.TabIndex = 13
        Me.Rad6.Text = "Macro 6"
        Me.Rad6.UseVisualStyleBackColor = True
        '
        'MacroLabel6
        '
        Me.MacroLabel6.AutoSize = True
        Me.MacroLabel6.Location = New System.Drawing.Point(90, 190)
        Me.MacroLabel6.Name = "MacroLabel6"
        Me.MacroLabel6.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel6.TabIndex = 14
        Me.MacroLabel6.Text = ""
        '
        'Rad7
        '
        Me.Rad7.AutoSize = True
        Me.Rad7.Location = New System.Drawing.Point(12, 213)
        Me.Rad7.Name = "Rad7"
        Me.Rad7.Size = New System.Drawing.Size(70, 17)
        Me.Rad7.TabIndex = 15
        Me.Rad7.Text = "Macro 7"
        Me.Rad7.UseVisualStyleBackColor = True
        '
        'MacroLabel7
        '
        Me.MacroLabel7.AutoSize = True
        Me.MacroLabel7.Location = New System.Drawing.Point(90, 215)
        Me.MacroLabel7.Name = "MacroLabel7"
        Me.MacroLabel7.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel7.TabIndex = 16
        Me.MacroLabel7.Text = ""
        '
        'Rad8
        '
        Me.Rad8.AutoSize = True
        Me.Rad8.Location = New System.Drawing.Point(12, 238)
        Me.Rad8.Name = "Rad8"
        Me.Rad8.Size = New System.Drawing.Size(70, 17)
        Me.Rad8.TabIndex = 17
        Me.Rad8.Text = "Macro 8"
        Me.Rad8.UseVisualStyleBackColor = True
        '
        'MacroLabel8
        '
        Me.MacroLabel8.AutoSize = True
        Me.MacroLabel8.Location = New System.Drawing.Point(90, 240)
        Me.MacroLabel8.Name = "MacroLabel8"
        Me.MacroLabel8.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel8.TabIndex = 18
        Me.MacroLabel8.Text = ""
        '
        'Rad9
        '
        Me.Rad9.AutoSize = True
        Me.Rad9.Location = New System.Drawing.Point(12, 263)
        Me.Rad9.Name = "Rad9"
        Me.Rad9.Size = New System.Drawing.Size(70, 17)
        Me.Rad9.TabIndex = 19
        Me.Rad9.Text = "Macro 9"
        Me.Rad9.UseVisualStyleBackColor = True
        '
        'MacroLabel9
        '
        Me.MacroLabel9.AutoSize = True
        Me.MacroLabel9.Location = New System.Drawing.Point(90, 265)
        Me.MacroLabel9.Name = "MacroLabel9"
        Me.MacroLabel9.Size = New System.Drawing.Size(230, 13)
        Me.MacroLabel9.TabIndex = 20
        Me.MacroLabel9.Text = ""
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(164, 295)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 21
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(245, 295)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 22
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'WeeklySched
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(332, 330)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.MacroLabel9)
        Me.Controls.Add(Me.Rad9)
        Me.Controls.Add(Me.MacroLabel8)
        Me.Controls.Add(Me.Rad8)
        Me.Controls.Add(Me.MacroLabel7)
        Me.Controls.Add(Me.Rad7)
        Me.Controls.Add(Me.MacroLabel6)
        Me.Controls.Add(Me.Rad6)
        Me.Controls.Add(Me.MacroLabel5)
        Me.Controls.Add(Me.Rad5)
        Me.Controls.Add(Me.MacroLabel4)
        Me.Controls.Add(Me.Rad4)
        Me.Controls.Add(Me.MacroLabel3)
        Me.Controls.Add(Me.Rad3)
        Me.Controls.Add(Me.MacroLabel2)
        Me.Controls.Add(Me.Rad2)
        Me.Controls.Add(Me.MacroLabel1)
        Me.Controls.Add(Me.Rad1)
        Me.Controls.Add(Me.MacroLabel0)
        Me.Controls.Add(Me.Rad0)
        Me.Controls.Add(Me.RadDevice)
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "WeeklySched"
        Me.Text = "Weekly Schedules"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadDevice As System.Windows.Forms.RadioButton
    Friend WithEvents Rad0 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel0 As System.Windows.Forms.Label
    Friend WithEvents Rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel1 As System.Windows.Forms.Label
    Friend WithEvents Rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel2 As System.Windows.Forms.Label
    Friend WithEvents Rad3 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel3 As System.Windows.Forms.Label
    Friend WithEvents Rad4 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel4 As System.Windows.Forms.Label
    Friend WithEvents Rad5 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel5 As System.Windows.Forms.Label
    Friend WithEvents Rad6 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel6 As System.Windows.Forms.Label
    Friend WithEvents Rad7 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel7 As System.Windows.Forms.Label
    Friend WithEvents Rad8 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel8 As System.Windows.Forms.Label
    Friend WithEvents Rad9 As System.Windows.Forms.RadioButton
    Friend WithEvents MacroLabel9 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
