Imports USB_Adapter_Driver

''' <summary>
''' Value entry, Apply and Refresh against the adapter stand-in. Each test uses a device address of
''' its own, since the stand-in's bus is shared.
''' </summary>
Public Class DeviceTests
    Inherits FormTest

    ''' <summary>Clicks the button; no message may show.</summary>
    Private Shared Sub Click(ByVal button As Button)
        ' Any MsgBox shown during the click would be collected by Answer and fail the test.
        Assert.Empty(Answer(Sub() button.PerformClick()))
    End Sub

    ''' <summary>Empties every value cell, so that what Refresh shows is what it read.</summary>
    Private Sub ClearValues()
        For Each grid As DataGridView In {Main.dataReadWrite, Main.dataUsrMfrReadWrite}
            For row As Integer = 0 To grid.Rows.Count - 1
                grid.Item(2, row).Value = ""
            Next
        Next
    End Sub

    <Fact>
    Public Sub StandardValueIsNormalizedWrittenAndReadBack()
        Load(20, "VOUT_COMMAND")
        ' The typed 123 is padded to whole bytes and shown as 01 23h. After Apply and Refresh, the
        ' word comes back as bytes 01 and 23, shown without the leading zero as 1 23h.
        Assert.Empty(Type(Main.dataReadWrite, 1, "123"))
        Assert.Equal("01 23h", Main.dataReadWrite.Item(2, 1).Value)
        Click(Main.cmdApply)
        Click(Main.cmdReadData)
        Assert.Equal("1 23h", Main.dataReadWrite.Item(2, 1).Value)
    End Sub

    <Fact>
    Public Sub StandardCommandsAreWrittenWithTheirOwnTransfer()
        Load(30, "OPERATION", "CLEAR_FAULTS", "MFR_ID")
        Dim values() As String = {"80", "0", "414243"}
        For row As Integer = 1 To 3
            Assert.Empty(Type(Main.dataReadWrite, row, values(row - 1)))
        Next
        Click(Main.cmdApply)
        ' Values are cleared so that what the grid shows after Refresh can only have come from the
        ' reads.
        ClearValues()
        Click(Main.cmdReadData)
        Assert.Equal({"80h", "Error", "41 42 43h"}, Column(Main.dataReadWrite, 2).Skip(1))
    End Sub

    <Fact>
    Public Sub ReadOnlyCommandRefusesAWrite()
        Load(21, "READ_VIN")
        ' READ_VIN has no write transfer of its own, so the typed value is refused at once and the
        ' cell is set to Error.
        Assert.Equal({"Invalid write operation"}, Type(Main.dataReadWrite, 1, "12"))
        Assert.Equal("Error", Main.dataReadWrite.Item(2, 1).Value)
    End Sub

    <Fact>
    Public Sub StandardValueOfBadLengthOrHexGivesError()
        Load(22, "OPERATION", "VOUT_COMMAND")
        ' OPERATION takes one byte, so 123, which is two bytes once padded, is refused.
        ' VOUT_COMMAND takes two bytes, so 12 is refused and 12G fails the hex check.
        Assert.Equal({"Invalid data length"}, Type(Main.dataReadWrite, 1, "123"))
        Assert.Equal("Error", Main.dataReadWrite.Item(2, 1).Value)
        Assert.Equal({"Invalid data length"}, Type(Main.dataReadWrite, 2, "12"))
        Assert.Equal({"Please enter valid hexadecimal"}, Type(Main.dataReadWrite, 2, "12G"))
        Assert.Equal("Error", Main.dataReadWrite.Item(2, 2).Value)
    End Sub

    <Fact>
    Public Sub UserMfrValueIsCheckedAgainstTheChosenWriteTransfer()
        Load(23, "USER_DATA_00", "MFR_SPECIFIC_00")
        Dim grid As DataGridView = Main.dataUsrMfrReadWrite
        ' USER_DATA_00's starting write transfer takes a block, so five digits pass and are padded
        ' to three bytes. MFR_SPECIFIC_00's starting transfer refuses a single byte. After the
        ' write transfer cell is set to Writebyte, the hex check still applies.
        Assert.Empty(Type(grid, 1, "abcde"))
        Assert.Equal("0a bc deh", grid.Item(2, 1).Value)
        Assert.Equal({"Invalid data length"}, Type(grid, 2, "12"))
        Assert.Equal("Error", grid.Item(2, 2).Value)
        grid.Item(4, 2).Value = "Writebyte"
        Assert.Equal({"Please enter valid hexadecimal"}, Type(grid, 2, "1G"))
        Assert.Equal("Error", grid.Item(2, 2).Value)
    End Sub

    <Fact>
    Public Sub MfrSpecificWordIsWrittenAndReadBack()
        Load(24, "MFR_SPECIFIC_05", "MFR_SPECIFIC_06")
        Assert.Empty(Type(Main.dataUsrMfrReadWrite, 1, "1234"))
        ' A row with no write transfer chosen is not written.
        Main.dataUsrMfrReadWrite.Item(2, 2).Value = "56 78h"
        ' This value is set in the cell rather than typed, so it is not checked on entry. Because
        ' the command is never written, it reads back as Error.
        Main.dataUsrMfrReadWrite.Item(4, 2).Value = ""
        Click(Main.cmdApply)
        ClearValues()
        Click(Main.cmdReadData)
        Assert.Equal({"12 34h", "Error"}, Column(Main.dataUsrMfrReadWrite, 2).Skip(1))
    End Sub

    <Fact>
    Public Sub RefreshReadsUserRowsWithEachReadTransfer()
        Dim transfers() As String = {"Readbyte", "Readword", "Blockread", "Blockreadblockwriteprocesscall"}
        Load(25, "USER_DATA_00", "USER_DATA_01 ", "USER_DATA_02 ", "USER_DATA_03 ")
        Dim grid As DataGridView = Main.dataUsrMfrReadWrite
        For row As Integer = 1 To 4
            grid.Item(2, row).Value = "A1 B2 C3h"
            grid.CurrentCell = grid.Item(3, row)
            grid.EndEdit()
            grid.Item(3, row).Value = transfers(row - 1)
        Next
        Click(Main.cmdApply)
        ClearValues()
        Click(Main.cmdReadData)
        Assert.Equal({"", "A1h", "A1 B2h", "A1 B2 C3h", "A1 B2 C3h"}, Column(grid, 2))
    End Sub

    <Fact>
    Public Sub ApplyWritesPecWriteProtectAndControl()
        Load(26, "PAGE")
        ' PEC off, write protect on, and lines PS1 and PS3 are applied. The boxes are then changed
        ' without Apply, so Refresh must bring back the applied states from the adapter.
        Main.chkps1.Checked = True
        Main.chkps3.Checked = True
        Main.chkPECEnabled.Checked = False
        Main.chkWriteProtect.Checked = True
        Click(Main.cmdApply)

        Main.chkPECEnabled.Checked = True
        Main.chkWriteProtect.Checked = False
        Main.chkps2.Checked = True
        Click(Main.cmdReadData)

        Assert.False(Main.chkPECEnabled.Checked)
        Assert.True(Main.chkWriteProtect.Checked)
        Assert.Equal({True, False, True}, {Main.chkps1.Checked, Main.chkps2.Checked, Main.chkps3.Checked})
    End Sub

    <Fact>
    Public Sub RefreshShowsTheAlertLine()
        Load(27)
        Click(Main.cmdReadData)
        Assert.Equal("High", Main.lblAlert.Text)
        ' alertLevel is shared by every adapter object, so it is put back in Finally for the tests
        ' that follow.
        USB_Adapter.alertLevel = USB_Adapter.LogicLevel.Low
        Try
            Click(Main.cmdReadData)
            Assert.Equal("Low", Main.lblAlert.Text)
        Finally
            USB_Adapter.alertLevel = USB_Adapter.LogicLevel.High
        End Try
    End Sub

    <Fact>
    Public Sub FailedWritesAndUnansweredReadsGiveErrorAndTheOtherRowsGo()
        Load(28, "READ_VIN", "VOUT_COMMAND", "PAGE")
        Main.dataReadWrite.Item(2, 1).Value = "12h"
        Main.dataReadWrite.Item(2, 2).Value = "1 2h"
        Click(Main.cmdApply)
        Assert.Equal({"Error", "1 2h", ""}, Column(Main.dataReadWrite, 2).Skip(1))
        ClearValues()
        Click(Main.cmdReadData)
        Assert.Equal({"Error", "1 2h", "Error"}, Column(Main.dataReadWrite, 2).Skip(1))
    End Sub

    <Fact>
    Public Sub NameThatIsNoCommandIsReported()
        ' MAX is not a Command member; the single message names it in lower case as max.
        Load(29, "MAX")
        Dim messages As List(Of String) = Answer(Sub() Main.cmdReadData.PerformClick())
        Assert.Single(messages)
        Assert.Contains("max", messages(0))
    End Sub

End Class
