Imports System.ComponentModel

Public Class SettingsFormTests

    ''' <summary>
    ''' Searches nested containers too and casts the first match; a missing name throws on the empty
    ''' result instead of returning Nothing.
    ''' </summary>
    Private Shared Function Control(Of T As Windows.Forms.Control)(ByVal form As Windows.Forms.Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub A_value_changed_in_the_form_is_saved_with_every_untouched_one_and_read_back_by_a_new_settings_load()
        ' A user.config of its own, so no earlier run has saved the untouched values.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", TestUnit.NewTempDir())
        Dim suite As MillSuite.MillSuite = TestUnit.NewSuite(TestUnit.OpenUnit())
        suite.Show()
        Control(Of Windows.Forms.Button)(suite, "SettingsButton").PerformClick()
        Dim form As Settings.Settings = Windows.Forms.Application.OpenForms.OfType(Of Settings.Settings)().Single()
        Dim shown As Object = Control(Of Windows.Forms.PropertyGrid)(form, "PropertyGrid1").SelectedObject
        ' One more than the current value, so a change is seen whatever value the settings start
        ' with.
        Dim newValue As Integer = CInt(TypeDescriptor.GetProperties(shown)("SODST").GetValue(shown)) + 1
        TypeDescriptor.GetProperties(shown)("SODST").SetValue(shown, newValue)
        Control(Of Windows.Forms.Button)(form, "OK_Button").PerformClick()
        ' Pressing OK both saves the settings and closes the settings form.
        Assert.Empty(Windows.Forms.Application.OpenForms.OfType(Of Settings.Settings)())

        ' A new instance of the grid's settings type, made even through a non-public constructor,
        ' loads what OK saved; F1Text then shows that the untouched values were saved too.
        Dim reloaded As Object = Activator.CreateInstance(shown.GetType(), True)
        Assert.Equal(newValue, CInt(TypeDescriptor.GetProperties(reloaded)("SODST").GetValue(reloaded)))
        Assert.Equal("Swng", TypeDescriptor.GetProperties(reloaded)("F1Text").GetValue(reloaded))
        suite.MyMillCom.Close_Device()
    End Sub

End Class
