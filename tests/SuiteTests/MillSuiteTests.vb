Imports MillCom

Public Class MillSuiteTests

    <Fact>
    Public Sub The_main_form_opens_the_unit_and_shows_who_it_is()
        TestUnit.NewImage()
        Using suite As New MillSuite.MillSuite
            suite.Show()
            Assert.Contains("Serial: 12345678", suite.Controls("DeviceInfo").Text)
            Assert.Contains("Model: 2201", suite.Controls("DeviceInfo").Text)
            Assert.Equal("12345678", suite.DeviceSerial)
            Assert.False(suite.flLicensed)
            Assert.False(suite.TechFile)
            suite.MyMillCom.Close_Device()
        End Using
    End Sub

End Class
