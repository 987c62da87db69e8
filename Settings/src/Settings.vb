Option Strict On
Option Explicit On
#If Not Old Then
Imports PrintList
#End If
''' <summary>
''' Values 0 to 3 cover every state of the reply's two-bit leap field.
''' </summary>
Public Enum _LeapIndicator As Integer
    NoWarning = 0
    LastMinute61 = 1
    LastMinute59 = 2
    Alarm = 3
End Enum
Public Enum _Mode As Integer
    SymmetricActive = 0
    SymmetricPassive = 1
    Client = 2
    Server = 3
    Broadcast = 4
    Unknown = 5
End Enum
Public Enum _Stratum As Integer
    Unspecified = 0
    PrimaryReference = 1
    SecondaryReference = 2
    Reserved = 3
End Enum

''' <summary>
''' Shows the suite's user settings (My.Settings) for editing; OK saves them, Cancel reloads the
''' saved values.
''' </summary>
Public Class Settings

    Private Sub Settings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MySettings = Me
        PropertyGrid1.SelectedObject = My.Settings
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Mono saves a value still at its default as empty: set each one so it is written as it stands.
        For Each value As Configuration.SettingsPropertyValue In My.Settings.PropertyValues
            value.PropertyValue = value.PropertyValue
        Next
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        My.Settings.Reload()
        Me.Close()
    End Sub

    Private Sub Settings_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        MySettings = Nothing
    End Sub

End Class
