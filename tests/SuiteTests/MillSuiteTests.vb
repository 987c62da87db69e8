Imports MillCom

Public Class MillSuiteTests

    <Fact>
    Public Sub The_main_form_opens_the_unit_shows_who_it_is_opens_a_tool_on_it_and_gets_the_unit_back_to_normal()
        TestUnit.NewImage()
        Using suite As New MillSuite.MillSuite
            suite.Show()
            Assert.Contains("Serial: 12345678", suite.Controls("DeviceInfo").Text)
            Assert.Contains("Model: 2201", suite.Controls("DeviceInfo").Text)
            Assert.Equal("12345678", suite.DeviceSerial)

            CType(suite.Controls.Find("BackupButton", True)(0), Windows.Forms.Button).PerformClick()
            Dim tool As Backup.Backup = Windows.Forms.Application.OpenForms.OfType(Of Backup.Backup)().Single()
            Assert.Same(suite.MyMillCom, tool.MyMillCom)
            Assert.Same(suite, tool.MyMillSuite)
            ' Backup reads the unit when it opens: let it finish before closing.
            WaitWorker(tool)
            tool.Close()
            ' Backup left the unit in slave mode; closing it gives the unit back to normal mode.
            Assert.Equal(3, suite.MyMillCom.Get_Mode_Status())
            Assert.Contains("Mode: Normal", suite.Controls("DeviceInfo").Text)
            suite.MyMillCom.Close_Device()
        End Using
    End Sub

End Class
