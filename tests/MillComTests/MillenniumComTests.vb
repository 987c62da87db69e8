Imports System.IO
Imports MillCom

''' <summary>The real MILLENNIUMCOM against the device stand-in (stubs/ftd2xx).</summary>
Public Class MillenniumComTests

    Private Shared Function AllByteValues() As String
        ' The 256 characters with codes 0 to 255, so a change to any byte value on the way shows
        ' up.
        Return String.Concat(Enumerable.Range(0, 256).Select(Function(i) Chr(i)))
    End Function

    <Fact>
    Public Sub Opening_the_unit_reads_its_identity_and_bank_layout()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        Assert.NotEqual("0", unit.DeviceHandle)
        Assert.Equal("12345678", unit.DeviceSerial)
        Assert.Equal("2201", unit.DeviceModel)
        Assert.Equal("0712", unit.DeviceRevision)
        Assert.Equal("Normal", unit.DeviceMode)
        Assert.Equal("Ready", unit.DeviceStatus)
        Assert.Equal("1", unit.DevicePBankBeg)
        Assert.Equal("62", unit.DeviceASchBank)
        Assert.Equal("67", unit.DeviceUOptsBank)
        unit.Close_Device()
    End Sub

    <Fact>
    Public Sub A_block_of_every_byte_value_is_written_read_back_and_kept_in_the_image()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        ' Bank 200, index &H100, which MILL_IMAGE later shows at byte 200 × 65536 + 256.
        Assert.True(unit.Set_Flash_Bank(200))
        Assert.True(unit.Set_Flash_Bank_Index(&H100))
        Assert.True(unit.Write_Block_to_Device(AllByteValues()))
        ' The index is set again before the read, so the read covers the same 256 bytes that were
        ' written.
        Assert.True(unit.Set_Flash_Bank_Index(&H100))
        Assert.Equal(AllByteValues(), unit.Read_Block_from_Device(256))
        ' Back to normal mode and closed before the image is read, so the written block has been
        ' kept in the file.
        Assert.True(unit.Put_Device_Normal())
        unit.Close_Device()

        Dim image() As Byte = File.ReadAllBytes(Environment.GetEnvironmentVariable("MILL_IMAGE"))
        ' The image holds each bank as 65536 bytes in bank order, so bank 200, index &H100 is byte
        ' 13107456.
        Assert.Equal(Enumerable.Range(0, 256).Select(Function(i) CByte(i)), image.Skip(200 * 65536 + &H100).Take(256))
    End Sub

    <Fact>
    Public Sub An_erased_bank_is_blank_and_a_written_one_is_not()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        Assert.True(unit.Set_Flash_Bank(201))
        ' No erase is done first, so the bank cannot be blank before the erase below.
        Assert.True(unit.Write_Block_to_Device("data"))
        Assert.False(unit.Flash_Bank_Status_Blank())
        Assert.True(unit.Flash_Erase_Bank())
        Assert.True(unit.Flash_Bank_Status_Blank())
        unit.Put_Device_Normal()
        unit.Close_Device()
    End Sub

    <Fact>
    Public Sub Slave_and_normal_mode_switches_are_reported()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        ' Set_Device_Status is needed to refresh DeviceMode after each switch.
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, False))
        unit.Set_Device_Status()
        Assert.Equal("Slave", unit.DeviceMode)
        Assert.True(unit.Put_Device_Normal())
        unit.Set_Device_Status()
        Assert.Equal("Normal", unit.DeviceMode)
        unit.Close_Device()
    End Sub

    <Fact>
    Public Sub A_refused_command_sets_the_error_flag_and_text()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        Assert.True(unit.Set_Flash_Bank(202))
        Assert.False(unit.Write_Block_to_Device("data"))   ' writing needs slave mode: NAK
        Assert.True(unit.ErrorFlag)
        Assert.NotEqual("", unit.ErrorString)
        unit.Close_Device()
    End Sub

    <Fact>
    Public Sub The_schedule_status_read_without_slave_mode_answers_True_or_False()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        ' True while the unit is open, False once it has been closed.
        Assert.True(unit.Get_Schedule_Status_Byte_No_Slave())
        unit.Close_Device()
        Assert.False(unit.Get_Schedule_Status_Byte_No_Slave())
    End Sub

    <Fact>
    Public Sub The_flashing_characters_are_those_of_the_last_display_read()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        ' Key "1" is sent, then the display is read twice. DisplayFlashingChars must follow the
        ' last read.
        Assert.True(unit.Send_KeyPressed("1"))
        Assert.True(unit.Get_Device_Display())
        Assert.True(unit.Get_Device_Display())
        Assert.Equal("_", unit.DisplayFlashingChars)
        unit.Close_Device()
    End Sub

    <Fact>
    Public Sub A_slave_unit_left_idle_is_put_back_in_normal_mode()
        Dim unit As MILLENNIUMCOM = TestUnit.OpenUnit()
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, False))
        unit.Set_Device_Status()
        ' The five-minute idle timer, shortened. It stops once it has put the unit back.
        Dim idle As Timers.Timer = CType(GetType(MILLENNIUMCOM).GetProperty("timerSlaveTimeout", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(unit), Timers.Timer)
        idle.Interval = 500
        ' Polls up to 201 times at 100 ms, about 20 seconds, until the timer turns itself off.
        For waited As Integer = 0 To 200
            If Not idle.Enabled Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Refreshes DeviceMode, which must show the unit back in normal mode.
        unit.Set_Device_Status()
        Assert.Equal("Normal", unit.DeviceMode)
        unit.Close_Device()
    End Sub

End Class
