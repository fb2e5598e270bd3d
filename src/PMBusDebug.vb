' Drives a PMBus debug window: a config file's lines (device name, bus address, output count, then
' command names) fill two grids, one for standard commands and one for MFR_SPECIFIC_/USER_DATA_
' commands, each headed by a SELECT ALL row 0. Reading queries checked rows at the address in
' lblPMBusAddress, puts hex text or "Error" in column 2, then reads PEC, write protect, alert and
' control. A key press in a value cell sets a GlobalValue flag that CellEndEdit needs before it
' turns the text into spaced hex ending in h, the form cmdApply_Click parses back into bytes. A
' config must be opened first, since the address label and grid rows are filled from it.
Imports USB_Adapter_Driver.USB_Adapter

Public Class PMBusDebug

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub


    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        ' An edit closed without Configure leaves the flag set; cleared so the new file is asked for.
        GlobalValue.Editconfiguration = False
        frmPMBusConfig.Show()
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' GridIntialize sets widths and read-only flags on designer-created columns, so it can
        ' only run after InitializeComponent has built the grids.
        GridIntialize()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub EditConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfigurationToolStripMenuItem.Click
        EditConfiguration()

    End Sub

    Private Sub EditConfiguration()
        Dim strArr() As String
        Dim Line As String
        Dim DlgOpen As OpenFileDialog = New OpenFileDialog()

        Try

            DlgOpen.Filter = "config file (*.config)|*.config"
            If (DlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' The flag and file name go into GlobalValue before the file is read, so they stay
                ' set even if reading fails and the Catch below shows the error.
                GlobalValue.Editconfiguration = True
                GlobalValue.strFileName = DlgOpen.FileName
                ' Only the last backslash-separated piece becomes the config form's title, so a
                ' path ending in \cfg\psu.config gives the title psu.config.
                strArr = DlgOpen.FileName.Split("\")
            Else
                Exit Sub
            End If
            Using sr As System.IO.StreamReader = System.IO.File.OpenText(DlgOpen.FileName) 'opening the config file info of the selected device

                Dim iEnableCnt As Integer
                Dim i As Integer = 1
                Line = sr.ReadLine()
                frmPMBusConfig.Text = strArr(strArr.Length - 1)


                ' VB compares an empty string equal to Nothing, so a blank line stops the loop
                ' just like the end of the file, and no later line is read.
                Do Until (Line = Nothing)
                    If (i = 1) Then
                        frmPMBusConfig.txtpowersupplyname.Text = Line
                    End If

                    If (i = 2) Then
                        ' The text is converted to the NumericUpDown's Decimal Value; text that is
                        ' not a number, or a number outside the control's Minimum and Maximum,
                        ' throws and ends up in the message box below.
                        frmPMBusConfig.numPMbusAddress.Value = Line
                    End If

                    If (i = 3) Then
                        frmPMBusConfig.numNumofOutput.Value = Line
                    End If

                    ' From the fourth line on, each line is a command name compared with every
                    ' checklist item; the first match is checked, and a name with no match is
                    ' skipped without notice.
                    If (i > 3) Then
                        iEnableCnt = frmPMBusConfig.chkpmbusCommand.Items.Count
                        For iCnt As Integer = 0 To iEnableCnt - 1
                            If frmPMBusConfig.chkpmbusCommand.Items(iCnt).ToString() = Line Then
                                frmPMBusConfig.chkpmbusCommand.SetItemChecked(iCnt, True)
                                Exit For
                            End If

                        Next
                    End If
                    Line = sr.ReadLine()
                    i = i + 1

                Loop
                sr.Close()
                ' The form is shown only after the whole file has been read, so a read or
                ' conversion error skips this Show.
                frmPMBusConfig.Show()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the column layout both grids rely on: column 0 is the 30-pixel check box, column 1 the
    ''' read-only command name, column 2 the value; the user grid also uses column 3 for the read
    ''' transfer and column 4 for the write transfer. Row resizing and row headers are turned off,
    ''' and EditOnEnter starts editing as soon as a cell gets focus.
    ''' </summary>
    Private Sub GridIntialize()
        Try
            dataReadWrite.AllowUserToResizeRows = False
            dataReadWrite.AllowUserToResizeColumns = False
            dataReadWrite.RowHeadersVisible = False
            With dataReadWrite
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Columns(0).Width = 30
                .Columns(1).ReadOnly = True
            End With

            dataUsrMfrReadWrite.AllowUserToResizeRows = False
            dataUsrMfrReadWrite.AllowUserToResizeColumns = False
            dataUsrMfrReadWrite.RowHeadersVisible = False
            With dataUsrMfrReadWrite
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Columns(0).Width = 30
                .Columns(1).Width = 126
                .Columns(1).ReadOnly = True
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim DlgOpen As OpenFileDialog = New OpenFileDialog()
        ' The grids are emptied before the dialog opens, so cancelling it still leaves both grids
        ' empty while the labels keep the previous file's values.
        clearGrid()
        DlgOpen.Filter = "config file (*.config)|*.config"
        If (DlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            openConfiguration(DlgOpen.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Fills the name, address and output labels from the first three lines and sorts each later
    ''' line into a grid by its prefix; it is Public so a file can also be loaded by name. Each call
    ''' starts from cleared grids, and the user grid always gets its SELECT ALL row 0 before any
    ''' command.
    ''' </summary>
    Public Sub openConfiguration(ByVal fileName As String)
        Try
            Dim Line As String
            Using sr As System.IO.StreamReader = System.IO.File.OpenText(fileName) 'opening the config file info of the selected device
                'local variables declaration
                Dim i As Integer = 1

                clearGrid()
                dataUsrMfrReadWrite.Rows.Add(False, "SELECT ALL")
                Line = sr.ReadLine()
                ' As in EditConfiguration, a blank line ends reading like the end of the file.
                Do Until (Line = Nothing)

                    If (i = 1) Then
                        lblPowerSupplyName.Text = Line
                    ElseIf (i = 2) Then
                        lblPMBusAddress.Text = Line
                    ElseIf (i = 3) Then
                        lblNoofoutput.Text = Line
                    ElseIf (i = 4) Then
                        ' Row 0 of dataReadWrite must be SELECT ALL, because the select-all
                        ' handler and every read or apply loop start at row 1. If the first
                        ' command line is not SELECT ALL, that row is added here; if it is, the
                        ' line itself lands in row 0 through the Else branch, which sends any
                        ' unprefixed name to dataReadWrite. A file of three lines or fewer leaves
                        ' dataReadWrite with no rows at all.
                        If (Line <> "SELECT ALL") Then

                            dataReadWrite.Rows.Add(False, "SELECT ALL")
                            ' A name starting with MFR_SPECIFIC_ gets Readword and Writeword as
                            ' its transfers, and one starting with USER_DATA_ gets Blockread and
                            ' Blockwrite; both start with an empty value. For example
                            ' MFR_SPECIFIC_05 becomes the row False, MFR_SPECIFIC_05, empty,
                            ' Readword, Writeword.
                            If (Line.StartsWith("MFR_SPECIFIC_") Or Line.StartsWith("USER_DATA_")) Then

                                If Line.StartsWith("MFR_SPECIFIC_") Then
                                    dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Readword", "Writeword")

                                ElseIf Line.StartsWith("USER_DATA_") Then
                                    dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Blockread", "Blockwrite")
                                End If
                            Else
                                dataReadWrite.Rows.Add(False, Line)
                            End If
                        Else
                            If (Line.StartsWith("MFR_SPECIFIC_") Or Line.StartsWith("USER_DATA_")) Then
                                If Line.StartsWith("MFR_SPECIFIC_") Then
                                    dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Readword", "Writeword")
                                ElseIf Line.StartsWith("USER_DATA_") Then
                                    dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Blockread", "Blockwrite")
                                End If
                            Else
                                dataReadWrite.Rows.Add(False, Line)
                            End If
                        End If

                    Else
                        ' Lines after the fourth follow the same prefix rules, with no SELECT ALL
                        ' handling.
                        If (Line.StartsWith("MFR_SPECIFIC_") Or Line.StartsWith("USER_DATA_")) Then
                            If Line.StartsWith("MFR_SPECIFIC_") Then
                                dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Readword", "Writeword")

                            ElseIf Line.StartsWith("USER_DATA_") Then
                                dataUsrMfrReadWrite.Rows.Add(False, Line, "", "Blockread", "Blockwrite")
                            End If
                        Else
                            dataReadWrite.Rows.Add(False, Line)
                        End If
                    End If

                    Line = sr.ReadLine()

                    i = i + 1

                Loop
                sr.Close()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub clearGrid()
        dataReadWrite.Rows.Clear()
        dataUsrMfrReadWrite.Rows.Clear()

    End Sub
    ''' <summary>
    ''' Only a click on row 0's check box acts. The new state of the clicked check box is not yet
    ''' committed to Value while this event runs, so EditedFormattedValue is read instead, and every
    ''' row from 1 on is set to match it.
    ''' </summary>
    Private Sub dataReadWrite_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataReadWrite.CellContentClick
        If (e.ColumnIndex = 0 And e.RowIndex = 0) Then
            If (dataReadWrite.Item(0, 0).EditedFormattedValue = True) Then
                For counter As Integer = 1 To dataReadWrite.Rows.Count - 1 Step 1
                    dataReadWrite.Item(0, counter).Value = True
                Next
            Else
                For counter As Integer = 1 To dataReadWrite.Rows.Count - 1 Step 1
                    dataReadWrite.Item(0, counter).Value = False
                Next
            End If
        End If
    End Sub

    Private Sub cmdReadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReadData.Click
        Try
            If (dataReadWrite.Rows.Count > 0) Then
                Dim iRcount As Integer

                ' Each checked row is stored as a pair of its row index as text and its command
                ' name, so readPMBusData can write each result back to the row it came from.
                GlobalValue.strCommand = New ArrayList


                ' Starting at 1 skips the SELECT ALL row.
                For iRcount = 1 To dataReadWrite.Rows.Count - 1 Step 1
                    If (dataReadWrite.Item(0, iRcount).Value = True) Then
                        GlobalValue.strCommand.Add(New String() {iRcount.ToString, dataReadWrite.Item(1, iRcount).Value})
                    End If

                Next


                readPMBusData(GlobalValue.strCommand)

            End If

            ' The user grid is read next, and ReadOtherdata runs even when both grids are empty;
            ' an exception in any step stops the remaining steps and only its message is shown.
            If dataUsrMfrReadWrite.Rows.Count > 0 Then
                readPMbusUserMFRdata()
            End If
            ReadOtherdata()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads each queued command with a Blockread transfer through a PMBus object created here and
    ''' dropped at the end. It writes hex text or "Error" into column 2 of the row named by the
    ''' pair's first element.
    ''' </summary>
    Private Sub readPMBusData(ByVal arrayval As ArrayList)
        Dim PMAddress As Byte
        Dim strPMCommand As PMBus.PMBus.Command
        Dim strpmbusrdata As Byte() = {1}
        Dim ICommand As Integer
        Dim strReturnval As Status
        Dim strCommand As String() = {"", "", ""}
        Dim strdataPMBus As String

        GlobalValue.PMBusdata = New PMBus.PMBus
        strdataPMBus = ""
        strReturnval = Nothing

        ' The address label text is converted to a Byte, so it must convert to a number from 0 to
        ' 255; anything else throws to cmdReadData_Click's Catch.
        PMAddress = lblPMBusAddress.Text
        For ichk As Integer = 0 To arrayval.Count - 1
            strCommand = arrayval(ichk)
            ' The grid name is lowercased and parsed as a Command member name, so VOUT_MODE is
            ' looked up as vout_mode; a name with no such member makes Enum.Parse throw.
            strPMCommand = [Enum].Parse(GetType(PMBus.PMBus.Command), LCase(strCommand(1)))
            strReturnval = GlobalValue.PMBusdata.pmbusRead(PMAddress, strPMCommand, strpmbusrdata, PMBus.PMBus.ReadTrans.Blockread)
            ICommand = strCommand(0)
            If strReturnval = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                ' The bytes held in strpmbusrdata after the call are joined in hex with single
                ' spaces and one trailing h. Hex adds no leading zero, so the bytes 1Ah and 05h
                ' show as "1A 5h".
                For iPMBusValue As Integer = 0 To strpmbusrdata.Length - 1
                    If iPMBusValue = 0 Then
                        strdataPMBus = Hex(strpmbusrdata(iPMBusValue))
                    Else
                        strdataPMBus = strdataPMBus & " " & Hex(strpmbusrdata(iPMBusValue))
                    End If
                Next
                strdataPMBus = strdataPMBus & "h"
                dataReadWrite.Item(2, ICommand).Value = strdataPMBus
            Else
                ' Any status other than Success shows Error in that row, and the loop moves on to
                ' the next command.
                dataReadWrite.Item(2, ICommand).Value = "Error"
            End If
        Next
        GlobalValue.PMBusdata = Nothing
    End Sub

    Private Sub readPMbusUserMFRdata()
        Dim pmadd As Byte
        Dim pmbusUMcmd As Byte
        Dim pmbusMfrdata As Byte
        Dim word1 As Byte
        Dim word2 As Byte
        Dim barrypCall As Integer
        Dim buflenpCall As Integer
        Dim device As PMBus.PMBus = New PMBus.PMBus
        Dim strPMBdata() As Byte = {0}
        Dim strreturnval As USB_Adapter_Driver.USB_Adapter.Status
        Dim strusercommand As String
        Dim blockdataread As String
        ' abCall(32) has 33 elements, indices 0 to 32, and buflenpCall tells how many of them a
        ' block read filled.
        Dim abCall(32) As Byte

        pmadd = lblPMBusAddress.Text

        ' More than one row means at least one command below the SELECT ALL row.
        If dataUsrMfrReadWrite.Rows.Count > 1 Then
            For ichk As Integer = 1 To dataUsrMfrReadWrite.Rows.Count - 1 Step 1
                strusercommand = Trim(dataUsrMfrReadWrite.Item(1, ichk).Value.ToString())
                If strusercommand.StartsWith("MFR_SPECIFIC_") Then
                    ' The last two characters of the name are read as a decimal number and added
                    ' to the code of MFR_SPECIFIC_00 (D0h) or USER_DATA_00 (B0h).
                    ' For example, MFR_SPECIFIC_05 gives 213 (D5h). The sum must fit in a Byte.
                    ' This runs for every row, checked or not, so a name that does not end in two
                    ' decimal digits raises to cmdReadData_Click's Catch even when its row is
                    ' unchecked.
                    pmbusUMcmd = CByte(strusercommand.Substring(strusercommand.Length - 2, 2))
                    pmbusUMcmd = pmbusUMcmd + PMBus.PMBus.Command.mfr_specific_00
                ElseIf strusercommand.StartsWith("USER_DATA_") Then
                    pmbusUMcmd = CByte(strusercommand.Substring(strusercommand.Length - 2, 2))
                    pmbusUMcmd = pmbusUMcmd + PMBus.PMBus.Command.user_data_00
                End If

                ' Only checked rows with a read transfer in column 3 are read, and the exact text
                ' of that column chooses the PMBus transaction. openConfiguration writes only
                ' Readword or Blockread, so Readbyte and the process call come into play only when
                ' column 3 is changed in the grid. Text matching none of the four leaves the row
                ' unchanged.
                If (dataUsrMfrReadWrite.Item(0, ichk).Value = True And dataUsrMfrReadWrite.Item(3, ichk).Value <> "") Then
                    If (dataUsrMfrReadWrite.Item(3, ichk).Value = "Readbyte") Then
                        strreturnval = device.readByte(pmadd, pmbusUMcmd, pmbusMfrdata)
                        If strreturnval = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            dataUsrMfrReadWrite.Item(2, ichk).Value = Hex(pmbusMfrdata) & "h"
                        Else
                            dataUsrMfrReadWrite.Item(2, ichk).Value = "Error"
                        End If
                    ElseIf (dataUsrMfrReadWrite.Item(3, ichk).Value = "Readword") Then
                        ' The two bytes are shown in the order readWord returns them, word1 first,
                        ' so word1 = 34h and word2 = 12h show as "34 12h".
                        strreturnval = device.readWord(pmadd, pmbusUMcmd, word1, word2)
                        If strreturnval = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            dataUsrMfrReadWrite.Item(2, ichk).Value = Hex(word1) & " " & Hex(word2) & "h"
                        Else
                            dataUsrMfrReadWrite.Item(2, ichk).Value = "Error"
                        End If

                    ElseIf (dataUsrMfrReadWrite.Item(3, ichk).Value = "Blockread") Then
                        strreturnval = device.readBlock(pmadd, pmbusUMcmd, buflenpCall, abCall, False)
                        If strreturnval = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            ' Only the first buflenpCall bytes of abCall are shown, joined as in
                            ' readPMBusData.
                            For iPMBusValue As Integer = 0 To buflenpCall - 1
                                If iPMBusValue = 0 Then
                                    blockdataread = Hex(abCall(iPMBusValue))
                                Else
                                    blockdataread = blockdataread & " " & Hex(abCall(iPMBusValue))
                                End If
                            Next
                            dataUsrMfrReadWrite.Item(2, ichk).Value = blockdataread & "h"
                        Else
                            dataUsrMfrReadWrite.Item(2, ichk).Value = "Error"
                        End If
                    ElseIf (dataUsrMfrReadWrite.Item(3, ichk).Value = "Blockreadblockwriteprocesscall") Then
                        ' barrypCall and strPMBdata go in as the data to write, and the reply in
                        ' abCall is formatted like a block read.
                        strreturnval = device.blockWriteBlockReadProcessCall(pmadd, pmbusUMcmd, barrypCall, strPMBdata, buflenpCall, abCall)
                        If strreturnval = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            For iPMBusValue As Integer = 0 To buflenpCall - 1
                                If iPMBusValue = 0 Then
                                    blockdataread = Hex(abCall(iPMBusValue))
                                Else
                                    blockdataread = blockdataread & " " & Hex(abCall(iPMBusValue))
                                End If
                            Next
                            dataUsrMfrReadWrite.Item(2, ichk).Value = blockdataread & "h"
                        Else
                            dataUsrMfrReadWrite.Item(2, ichk).Value = "Error"
                        End If
                    End If
                End If
            Next
        End If
        device = Nothing
    End Sub

    Private Sub dataReadWrite_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dataReadWrite.EditingControlShowing

        ' Check box cells have no editing control and column 1 is read-only, so the control shown
        ' here is the value column's text box.
        Dim tb As TextBox = CType(e.Control, TextBox)
        ' The grid may hand the same text box for every edit, so the handler is attached once.
        RemoveHandler tb.KeyDown, AddressOf TextBox_Down
        AddHandler tb.KeyDown, AddressOf TextBox_Down
    End Sub

    ''' <summary>
    ''' Any key pressed in a value cell marks the edit as typed; dataReadWrite_CellEndEdit acts only
    ''' while this GlobalValue flag is set, and it clears the flag before writing.
    ''' </summary>
    Private Sub TextBox_Down(ByVal sender As Object, ByVal E As KeyEventArgs)
        GlobalValue.boolValueChange = True
    End Sub


    ''' <summary>
    ''' Checks the typed value against the command's write transfer and rewrites it as spaced
    ''' two-digit hex with a trailing h, which comes back through strReturndata. The transfer comes
    ''' from the command table of a PMBus object made for this call, looked up by the lowercased
    ''' name as in readPMBusData.
    ''' </summary>
    Private Function writePMBusData(ByVal strCommand As String, ByVal strdata As String, ByVal i As Integer, ByRef strReturndata As String) As Status
        Dim intTmp As Long
        Dim charArr() As Char
        Dim strword As PMBus.PMBus.CommandStruct
        Dim cmdPM As PMBus.PMBus.Command = Nothing
        Dim strpmbusrdata() As Byte
        Dim count As Integer
        strword = Nothing
        GlobalValue.PMBusdata = New PMBus.PMBus
        strReturndata = ""

        cmdPM = [Enum].Parse(GetType(PMBus.PMBus.Command), LCase(strCommand))
        strword = GlobalValue.PMBusdata.commands(cmdPM)

        'STANDARD OR MFR / USER DEFINED COMMANDS HAVING LENGTH EQUAL OR LESS THAN 2 BYTES
        If (strword.writeTrans <= PMBus.PMBus.WriteTrans.Writeword) Then
            ' Lengths are counted in hex digits: Sendbyte and Writebyte take at most two (one
            ' byte) and Writeword three or four, so 123 is accepted and becomes "01 23h". Other
            ' transfers pass this test with any length.
            If ((strword.writeTrans = PMBus.PMBus.WriteTrans.Sendbyte Or strword.writeTrans = PMBus.PMBus.WriteTrans.Writebyte) And strdata.Length > (2)) Then
                MsgBox("Invalid data length", MsgBoxStyle.Critical)
                Return USB_Adapter_Driver.USB_Adapter.Status.Failed

            ElseIf (strword.writeTrans = PMBus.PMBus.WriteTrans.Writeword And (strdata.Length > 4 Or strdata.Length < 3)) Then
                MsgBox("Invalid data length", MsgBoxStyle.Critical)
                Return USB_Adapter_Driver.USB_Adapter.Status.Failed
            End If

        End If

        ' An Addressrw command is refused here before any parsing.
        If (strword.writeTrans = PMBus.PMBus.WriteTrans.Addressrw) Then
            MsgBox("Invalid write operation", MsgBoxStyle.Critical)
            Return USB_Adapter_Driver.USB_Adapter.Status.Failed

        Else
            charArr = strdata.ToCharArray
            For iCnt As Integer = 0 To charArr.Length - 1
                ' Uri.IsHexDigit accepts only 0-9, a-f and A-F, so text already in the shown form,
                ' such as "12 34h", fails on its space and its h.
                If Not System.Uri.IsHexDigit(charArr(iCnt)) Then
                    MsgBox("Please enter valid hexadecimal", MsgBoxStyle.Critical)
                    Return USB_Adapter_Driver.USB_Adapter.Status.Failed
                End If
            Next

            count = 0

            ' With an odd count of digits, the first digit stands alone as a byte and is shown
            ' with a leading 0, and pairs then start at index 1. Tracing abc: a becomes 0Ah shown
            ' as "0a ", bc becomes BCh, and the result is "0a bch"; letter case stays as typed.
            If (charArr.Length Mod 2 = 1) Then
                count = 1
                ReDim Preserve strpmbusrdata(0)
                intTmp = CLng("&H" & charArr(0))
                strpmbusrdata(0) = CByte(intTmp)
                strReturndata = "0" + charArr(0) & " "
            End If

            ' count indexes the next byte while iCount walks the digits two at a time, and ReDim
            ' Preserve grows the array by one byte per pair. With an even count such as 1234, the
            ' first pair starts the text afresh, giving "12 34h".
            For iCount As Integer = count To (charArr.Length - 1) Step 2
                ReDim Preserve strpmbusrdata(count)
                intTmp = CLng("&H" & charArr(iCount) & charArr(iCount + 1))
                strpmbusrdata(count) = CByte(intTmp)
                If (count = 0) Then
                    strReturndata = charArr(iCount) & charArr(iCount + 1) & " "
                Else
                    strReturndata = strReturndata & charArr(iCount) & charArr(iCount + 1) & " "
                End If


                count = count + 1
            Next
            strReturndata = Trim(strReturndata) & "h"
            GlobalValue.PMBusdata = Nothing

        End If
    End Function

    Private Sub dataReadWrite_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataReadWrite.CellEndEdit
        Dim strReturnval As Status
        Dim returnData As String = ""

        ' A cell never given a value holds Nothing, which VB compares equal to an empty string, so
        ' unset and emptied cells both leave here at once.
        If (dataReadWrite.Item(2, e.RowIndex).Value = "") Then
            Return
        End If

        ' Only the value column is handled, and only after a key press, so moving through a cell
        ' without typing changes nothing.
        If (e.ColumnIndex = 2 And GlobalValue.boolValueChange = True) Then

            ' Row 0 is the SELECT ALL row, so a value typed there is refused and cleared.
            If e.RowIndex = 0 Then
                MsgBox("Invalid command", MsgBoxStyle.Critical)
                dataReadWrite.Item(2, 0).Value = ""
                Exit Sub
            End If

            ' The flag is cleared before the call, so the next edit needs another key press before
            ' it is handled.
            GlobalValue.boolValueChange = False
            strReturnval = writePMBusData(dataReadWrite.Item(1, e.RowIndex).Value, dataReadWrite.Item(2, e.RowIndex).Value, e.RowIndex, returnData)
            If strReturnval <> USB_Adapter_Driver.USB_Adapter.Status.Success Then
                dataReadWrite.Item(2, e.RowIndex).Value = "Error"
            Else
                ' Setting Value from code does not raise CellEndEdit again, so the cell is
                ' rewritten once, for example to "0a bch" for abc.
                If returnData <> "" Then
                    dataReadWrite.Item(2, e.RowIndex).Value = returnData
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends every checked row that has a value. Standard commands go with the Addressrw transfer,
    ''' and user/MFR commands with the transfer chosen in column 4; rows with none are skipped. A
    ''' failed write puts "Error" in that row, and the other rows are still sent. PEC, write protect
    ''' and control are written last.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Try
            Dim pmaddr As Byte
            Dim strPMCommand As PMBus.PMBus.Command
            Dim strText As String
            Dim strPMData As String
            Dim separator As Char() = {" "}
            Dim subStrs As String()
            Dim strpmbusrdata() As Byte
            Dim start As Integer
            Dim strReturnval As Status
            Dim strWriteData As PMBus.PMBus.WriteTrans

            GlobalValue.PMBusdata = New PMBus.PMBus
            subStrs = Nothing
            ' When the address label is empty, pmaddr stays 0 and every write goes to that
            ' address.
            If lblPMBusAddress.Text <> "" Then
                pmaddr = lblPMBusAddress.Text
            End If
            start = 0
            If (dataReadWrite.Rows.Count > 0) Then

                For iRcount As Integer = 1 To dataReadWrite.Rows.Count - 1 Step 1
                    If (dataReadWrite.Item(0, iRcount).Value = True And dataReadWrite.Item(2, iRcount).Value <> "") Then
                        strText = dataReadWrite.Item(1, iRcount).Value
                        strPMCommand = [Enum].Parse(GetType(PMBus.PMBus.Command), LCase(strText))
                        strPMData = dataReadWrite.Item(2, iRcount).Value
                        ' The last character, the trailing h of a normalized value, is dropped and
                        ' the rest is split on spaces, each piece parsed as a hex byte: "0a bch"
                        ' gives 0Ah and BCh. A cell still showing Error becomes Erro, which does
                        ' not parse, and the exception ends the whole apply in the Catch, so later
                        ' rows and WriteOtherdata are skipped.
                        strPMData = strPMData.Remove(strPMData.Length - 1, 1)
                        subStrs = strPMData.Split(separator)

                        For iCnt As Integer = start To subStrs.Length - 1
                            ' start is always 0 and the array is resized for every piece, so after
                            ' the loop it holds exactly this row's bytes, none left over from a
                            ' longer earlier row.
                            ReDim Preserve strpmbusrdata(iCnt)
                            strpmbusrdata(iCnt) = CByte("&H" & subStrs(iCnt))
                        Next

                        strReturnval = GlobalValue.PMBusdata.pmbusWrite(pmaddr, strPMCommand, strpmbusrdata, PMBus.PMBus.WriteTrans.Addressrw)

                        If strReturnval <> USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            dataReadWrite.Item(2, iRcount).Value = "Error"
                        End If
                    End If
                Next
            End If
            If dataUsrMfrReadWrite.Rows.Count > 0 Then
                For iRcount As Integer = 1 To dataUsrMfrReadWrite.Rows.Count - 1 Step 1

                    If (dataUsrMfrReadWrite.Item(0, iRcount).Value = True And dataUsrMfrReadWrite.Item(2, iRcount).Value <> "" And dataUsrMfrReadWrite.Item(4, iRcount).Value <> "") Then

                        ' The column-4 text is mapped to the WriteTrans member of the same name.
                        If (dataUsrMfrReadWrite.Item(4, iRcount).Value = "Sendbyte") Then
                            strWriteData = PMBus.PMBus.WriteTrans.Sendbyte
                        ElseIf (dataUsrMfrReadWrite.Item(4, iRcount).Value = "Writebyte") Then
                            strWriteData = PMBus.PMBus.WriteTrans.Writebyte
                        ElseIf (dataUsrMfrReadWrite.Item(4, iRcount).Value = "Writeword") Then
                            strWriteData = PMBus.PMBus.WriteTrans.Writeword
                        ElseIf (dataUsrMfrReadWrite.Item(4, iRcount).Value = "Blockwrite") Then
                            strWriteData = PMBus.PMBus.WriteTrans.Blockwrite
                        End If

                        strText = dataUsrMfrReadWrite.Item(1, iRcount).Value
                        ' readPMbusUserMFRdata derives the code from the name's last two digits,
                        ' but here the command comes from parsing the lowercased name as a Command
                        ' member, so the name must exist in that enum.
                        strPMCommand = [Enum].Parse(GetType(PMBus.PMBus.Command), LCase(strText))
                        strPMData = dataUsrMfrReadWrite.Item(2, iRcount).Value
                        strPMData = strPMData.Remove(strPMData.Length - 1, 1)
                        subStrs = strPMData.Split(separator)

                        For iCnt As Integer = start To subStrs.Length - 1
                            ReDim Preserve strpmbusrdata(iCnt)
                            strpmbusrdata(iCnt) = CByte("&H" & subStrs(iCnt))
                        Next

                        strReturnval = GlobalValue.PMBusdata.pmbusWrite(pmaddr, strPMCommand, strpmbusrdata, strWriteData)

                        If strReturnval <> USB_Adapter_Driver.USB_Adapter.Status.Success Then
                            dataUsrMfrReadWrite.Item(2, iRcount).Value = "Error"
                        End If
                    End If
                Next
            End If
            GlobalValue.PMBusdata = Nothing
            WriteOtherdata()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same hex check and normalization as writePMBusData, but takes the length rule from
    ''' the column-4 transfer text instead of a command table, so Blockwrite values of any length
    ''' pass and there is no Addressrw check. For example Writeword with 1234 gives "12 34h", while
    ''' Writebyte with 123 is refused.
    ''' </summary>
    Private Function writePMBusUsrMFRData(ByVal strCommand As String, ByVal strdata As String, ByVal strWriteData As String, ByRef strReturndata As String) As Status
        Dim intTmp As Long
        Dim charArr() As Char
        Dim pmbusrdata() As Byte
        Dim count As Integer

        strReturndata = ""

        If (((strWriteData = "Sendbyte") Or (strWriteData = "Writebyte")) And strdata.Length > (2)) Then
            MsgBox("Invalid data length", MsgBoxStyle.Critical)
            Return USB_Adapter_Driver.USB_Adapter.Status.Failed
        ElseIf (((strWriteData = "Writeword")) And (strdata.Length > 4 Or strdata.Length < 3)) Then
            MsgBox("Invalid data length", MsgBoxStyle.Critical)
            Return USB_Adapter_Driver.USB_Adapter.Status.Failed
        Else
            charArr = strdata.ToCharArray
            For iCnt As Integer = 0 To charArr.Length - 1
                If (Not System.Uri.IsHexDigit(charArr(iCnt))) Then
                    MsgBox("Please enter valid hexadecimal", MsgBoxStyle.Critical)
                    Return USB_Adapter_Driver.USB_Adapter.Status.Failed
                End If
            Next
        End If

        ' charArr is always set by this point, since both refused lengths return before it.
        count = 0

        ' Odd lengths are padded as in writePMBusData: abc gives "0a bch".
        If (charArr.Length Mod 2 = 1) Then
            count = 1
            ReDim Preserve pmbusrdata(0)
            intTmp = CLng("&H" & charArr(0))
            pmbusrdata(0) = CByte(intTmp)
            strReturndata = "0" + charArr(0) & " "
        End If

        For iCount As Integer = count To (charArr.Length - 1) Step 2
            ReDim Preserve pmbusrdata(count)
            intTmp = CLng("&H" & charArr(iCount) & charArr(iCount + 1))
            pmbusrdata(count) = CByte(intTmp)
            If (count = 0) Then
                strReturndata = charArr(iCount) & charArr(iCount + 1) & " "
            Else
                strReturndata = strReturndata & charArr(iCount) & charArr(iCount + 1) & " "
            End If


            count = count + 1
        Next
        strReturndata = Trim(strReturndata) & "h"

    End Function

    Private Sub dataUsrMfrReadWrite_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataUsrMfrReadWrite.CellContentClick
        ' A click in the value column of a command row is refused while neither a read nor a write
        ' transfer is chosen. In row 0, any column but the check box only gets a warning, since
        ' only column 0 goes on to the select-all handling below.
        If (e.RowIndex > 0 And e.ColumnIndex = 2) Then
            If (dataUsrMfrReadWrite.Item(3, e.RowIndex).Value = "") And (dataUsrMfrReadWrite.Item(4, e.RowIndex).Value = "") Then
                MsgBox("Please select readdata or writedata value", MsgBoxStyle.Critical)
                Exit Sub
            End If
        ElseIf (e.ColumnIndex <> 0 And e.RowIndex = 0) Then
            MsgBox("Not a valid command", MsgBoxStyle.Critical)
        End If
        If (e.ColumnIndex = 0 And e.RowIndex = 0) Then
            ' As in dataReadWrite, EditedFormattedValue holds the new state of the clicked check
            ' box before it is committed.
            If (dataUsrMfrReadWrite.Item(0, 0).EditedFormattedValue = True) Then
                For iRcount As Integer = 1 To dataUsrMfrReadWrite.Rows.Count - 1 Step 1
                    dataUsrMfrReadWrite.Item(0, iRcount).Value = True
                Next
            Else
                For iRcount As Integer = 1 To dataUsrMfrReadWrite.Rows.Count - 1 Step 1
                    dataUsrMfrReadWrite.Item(0, iRcount).Value = False
                Next
            End If
        End If
    End Sub

    Private Sub dataUsrMfrReadWrite_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataUsrMfrReadWrite.CellEndEdit

        Dim strReturnval As Status
        Dim returnvalData As String = ""

        If (dataUsrMfrReadWrite.Item(2, e.RowIndex).Value = "") Then
            Exit Sub
        End If

        ' This grid has its own flag, boolUsrMFRValueChange, set by TextBox_Down1, so typing in
        ' one grid never triggers the other grid's handler.
        If (e.ColumnIndex = 2 And GlobalValue.boolUsrMFRValueChange = True) Then
            If e.RowIndex = 0 Then
                MsgBox("Invalid command", MsgBoxStyle.Critical)
                dataUsrMfrReadWrite.Item(2, 0).Value = ""
                Exit Sub
            End If
            GlobalValue.boolUsrMFRValueChange = False
            ' Without a write transfer in column 4, the value stays as typed and the flag is set
            ' again, so the next end of an edit in the value column is handled without another key
            ' press.
            If dataUsrMfrReadWrite.Item(4, e.RowIndex).Value <> "" Then
                strReturnval = writePMBusUsrMFRData(dataUsrMfrReadWrite.Item(1, e.RowIndex).Value, dataUsrMfrReadWrite.Item(2, e.RowIndex).Value, dataUsrMfrReadWrite.Item(4, e.RowIndex).Value, returnvalData)
                If strReturnval <> USB_Adapter_Driver.USB_Adapter.Status.Success Then
                    dataUsrMfrReadWrite.Item(2, e.RowIndex).Value = "Error"
                Else
                    If returnvalData <> "" Then
                        dataUsrMfrReadWrite.Item(2, e.RowIndex).Value = returnvalData
                    End If
                End If
            Else
                MsgBox("Please select Write data value", MsgBoxStyle.Information)
                GlobalValue.boolUsrMFRValueChange = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub dataUsrMfrReadWrite_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dataUsrMfrReadWrite.EditingControlShowing
        ' The combo columns also raise this event with a combo box control, and Mono may hand no
        ' control at all, so only the text box gets the handler.
        If (e.Control IsNot Nothing AndAlso e.Control.GetType().ToString() = "System.Windows.Forms.DataGridViewTextBoxEditingControl") Then
            Dim tb As TextBox = CType(e.Control, TextBox)
            RemoveHandler tb.KeyDown, AddressOf TextBox_Down1
            AddHandler tb.KeyDown, AddressOf TextBox_Down1
        End If
    End Sub

    Private Sub TextBox_Down1(ByVal sender As Object, ByVal E As KeyEventArgs)
        GlobalValue.boolUsrMFRValueChange = True
    End Sub

    ''' <summary>
    ''' Fills the PEC, write-protect, alert and control displays from the device through a PMBus
    ''' object made for this call; an exception shows its message, and the reads after it are
    ''' skipped.
    ''' </summary>
    Private Sub ReadOtherdata()
        Dim device As PMBus.PMBus = New PMBus.PMBus
        Dim strcontroldata As Byte
        Dim strsetcontrol As String
        Dim level As USB_Adapter_Driver.USB_Adapter.LogicLevel
        Dim charArr() As Char
        Dim boolcontrol As Boolean
        Dim i As Integer

        Try
            chkPECEnabled.Checked = device.pecEnabled()
            If device.getWriteProtect(level) = USB_Adapter_Driver.USB_Adapter.Status.Success Then
                If level = USB_Adapter_Driver.USB_Adapter.LogicLevel.High Then
                    ' The LogicLevel is converted to Boolean, so the box is checked when the
                    ' level's numeric value is nonzero.
                    chkWriteProtect.Checked = level
                ElseIf level = USB_Adapter_Driver.USB_Adapter.LogicLevel.Low Then
                    chkWriteProtect.Checked = level
                End If
            Else
                chkWriteProtect.Text = "Write protect - Failed"
                chkWriteProtect.BackColor = Color.Violet
            End If

            ' Unlike getWriteProtect, whose status is compared with Success, this result is used
            ' directly as a Boolean; False shows Fail in violet.
            If device.getAlertLogicLevel(level) Then
                If level = USB_Adapter_Driver.USB_Adapter.LogicLevel.High Then
                    lblAlert.Text = "High"
                    lblAlert.BackColor = Color.Red
                ElseIf level = USB_Adapter_Driver.USB_Adapter.LogicLevel.Low Then
                    lblAlert.Text = "Low"
                    lblAlert.BackColor = Color.Blue
                End If
            Else
                lblAlert.Text = "Fail"
                lblAlert.BackColor = Color.Violet
            End If

            ' The five boxes form a binary string with chkps5 as the most significant digit and
            ' chkps1 as the least, so chkps3 and chkps1 checked give 00101, which is 5, passed to
            ' getControl.
            If chkps5.Checked Then
                strsetcontrol = "1"
            Else
                strsetcontrol = "0"
            End If
            If chkps4.Checked Then
                strsetcontrol = strsetcontrol & "1"
            Else
                strsetcontrol = strsetcontrol & "0"
            End If
            If chkps3.Checked Then
                strsetcontrol = strsetcontrol & "1"
            Else
                strsetcontrol = strsetcontrol & "0"
            End If
            If chkps2.Checked Then
                strsetcontrol = strsetcontrol & "1"
            Else
                strsetcontrol = strsetcontrol & "0"
            End If
            If chkps1.Checked Then
                strsetcontrol = strsetcontrol & "1"
            Else
                strsetcontrol = strsetcontrol & "0"
            End If

            boolcontrol = device.getControl(Convert.ToInt16(strsetcontrol, 2), strcontroldata)


            If boolcontrol Then
                ' The control byte is written in binary without leading zeros, so its length picks
                ' the case below: 5 gives 101, whose characters go to chkps3, chkps2 and chkps1.
                ' The last character always lands on chkps1. A value of 32 or more gives six or
                ' more digits, no branch matches, and all five boxes stay cleared.
                strsetcontrol = Convert.ToString(strcontroldata, 2)
                charArr = strsetcontrol.ToCharArray
                chkps1.Checked = False
                chkps2.Checked = False
                chkps3.Checked = False
                chkps4.Checked = False
                chkps5.Checked = False
                If charArr.Length >= 1 Then
                    For i = 1 To charArr.Length Step 1
                        If (charArr.Length = 5) Then
                            If i = 1 Then
                                ' Convert.ToInt16 turns the digit 1 into 1 and 0 into 0, which set
                                ' Checked to True and False.
                                chkps5.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 2 Then
                                chkps4.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 3 Then
                                chkps3.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 4 Then
                                chkps2.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 5 Then
                                chkps1.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            End If
                        ElseIf (charArr.Length = 4) Then
                            If i = 1 Then
                                chkps4.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 2 Then
                                chkps3.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 3 Then
                                chkps2.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 4 Then
                                chkps1.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            End If
                        ElseIf (charArr.Length = 3) Then
                            If i = 1 Then
                                chkps3.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 2 Then
                                chkps2.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 3 Then
                                chkps1.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            End If
                        ElseIf (charArr.Length = 2) Then
                            If i = 1 Then
                                chkps2.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            ElseIf i = 2 Then
                                chkps1.Checked = Convert.ToInt16(charArr(i - 1), 10)
                            End If
                        ElseIf (charArr.Length = 1) Then
                            chkps1.Checked = Convert.ToInt16(charArr(i - 1), 10)
                        End If
                    Next
                Else
                    chkps1.Checked = False
                    chkps2.Checked = False
                    chkps3.Checked = False
                    chkps4.Checked = False
                    chkps5.Checked = False
                End If
            Else
                MsgBox("Error on receiving PMBus Control value", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        device = Nothing
    End Sub

    ''' <summary>
    ''' Writes the PEC setting, the write-protect level and the control bits from the check boxes
    ''' through a PMBus object made for this call, showing a message for each step whose result the
    ''' code treats as a failure.
    ''' </summary>
    Private Sub WriteOtherdata()

        Dim device As PMBus.PMBus = New PMBus.PMBus
        Dim strPMPecEnable As Boolean
        Dim strPMWriteProtect As USB_Adapter_Driver.USB_Adapter.LogicLevel
        Dim strPMControl As String

        Try
            strPMPecEnable = device.setPecEnabled(chkPECEnabled.Checked)
            If Not strPMPecEnable Then
                MsgBox("Error on set PECEnabled", MsgBoxStyle.Critical)
            End If

            strPMWriteProtect = chkWriteProtect.Checked
            If device.setWriteProtect(strPMWriteProtect) Then
                MsgBox("Error on set Writeprotect", MsgBoxStyle.Critical)
            End If

            ' The control value is built as in ReadOtherdata, chkps5 first: chkps5 and chkps1
            ' checked give 10001, which is 17.
            If chkps5.Checked Then
                strPMControl = "1"
            Else
                strPMControl = "0"
            End If
            If chkps4.Checked Then
                strPMControl = strPMControl & "1"
            Else
                strPMControl = strPMControl & "0"
            End If
            If chkps3.Checked Then
                strPMControl = strPMControl & "1"
            Else
                strPMControl = strPMControl & "0"
            End If
            If chkps2.Checked Then
                strPMControl = strPMControl & "1"
            Else
                strPMControl = strPMControl & "0"
            End If
            If chkps1.Checked Then
                strPMControl = strPMControl & "1"
            Else
                strPMControl = strPMControl & "0"
            End If

            If device.setControl(31, Convert.ToInt16(strPMControl, 2)) Then
                MsgBox("Error on set PMBus Control", MsgBoxStyle.Critical)
            End If
            device = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
