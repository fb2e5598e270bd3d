Imports System.Reflection

''' <summary>
''' Drives the main window and frmPMBusConfig through their default instances, with message boxes
''' and file dialogs answered by Answer. The tests check the .config files produced: the name,
''' address and output count on the first three lines, then one ticked command per line.
''' </summary>
Public Class ConfigurationTests
    Inherits FormTest

    <Fact>
    Public Sub StartOpensTheDefaultPMBusDebugWindow()
        Dim application As New Global.PMBusDebug.My.MyApplication()
        ' The application's protected start step is called directly, as the runtime would call it
        ' at start-up. MainForm is non-public, so it is read by reflection.
        Raise(application, "OnCreateMainForm")
        Dim mainForm As PropertyInfo = application.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic)
        Assert.Same(Main, mainForm.GetValue(application))
        Assert.Equal("PMBusDebug", Main.Text)
        Assert.Equal({"&File", "&Edit"}, Main.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(item) item.Text))
    End Sub

    <Fact>
    Public Sub NewConfigurationSavesTheLayoutAndLoadsIt()
        ' An edit left with Escape must not turn the new configuration into an edit of that file.
        Answer(Sub() Main.EditConfigurationToolStripMenuItem.PerformClick(), Config(94, "PAGE"))
        Raise(ConfigForm, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Main.mnuNew.PerformClick()
        Dim form As frmPMBusConfig = ConfigForm
        form.txtpowersupplyname.Text = "PSU1"
        form.numPMbusAddress.Value = 90
        form.numNumofOutput.Value = 2
        form.chkpmbusCommand.SetItemChecked(form.chkpmbusCommand.Items.IndexOf("VOUT_COMMAND"), True)
        form.chkpmbusCommand.SetItemChecked(form.chkpmbusCommand.Items.IndexOf("MFR_SPECIFIC_00"), True)

        ' The save dialog is given the bare name new, yet the file that appears is new.config. The
        ' ticked commands follow in list order, VOUT_COMMAND before MFR_SPECIFIC_00.
        Dim messages = Answer(Sub() form.cmdConfig.PerformClick(), IO.Path.Combine(Folder, "new"))

        Assert.Equal({"New configuration file created"}, messages)
        Assert.Equal({"PSU1", "90", "2", "VOUT_COMMAND", "MFR_SPECIFIC_00"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "new.config")))
        Assert.Equal({"PSU1", "90", "2"}, {Main.lblPowerSupplyName.Text, Main.lblPMBusAddress.Text, Main.lblNoofoutput.Text})
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ConfigureRefusesAnEmptyOrNumericName()
        Main.mnuNew.PerformClick()
        ' An empty name and an all-digit name are each refused with the same message, and no file
        ' is written for either.
        For Each name As String In {"", "12"}
            ConfigForm.txtpowersupplyname.Text = name
            Assert.Equal({"Please enter the Alphanumeric value"}, Answer(Sub() ConfigForm.cmdConfig.PerformClick(), IO.Path.Combine(Folder, "psu")))
        Next
        Assert.Empty(IO.Directory.GetFiles(Folder))
    End Sub

    <Fact>
    Public Sub OpenConfigurationFillsTheLabelsAndBothGrids()
        ' USER_DATA_01 is written with its trailing space, the form in which the command list
        ' holds it.
        Dim path As String = Config(91, "VOUT_COMMAND", "USER_DATA_01 ", "MFR_SPECIFIC_02")

        Answer(Sub() Main.mnuOpen.PerformClick(), path)

        Assert.Equal({"PSU", "91", "1"}, {Main.lblPowerSupplyName.Text, Main.lblPMBusAddress.Text, Main.lblNoofoutput.Text})
        ' Row 0 of each grid is the SELECT ALL row. Standard commands go to dataReadWrite, and
        ' USER_DATA_ and MFR_SPECIFIC_ ones go to dataUsrMfrReadWrite.
        Assert.Equal({"SELECT ALL", "VOUT_COMMAND"}, Column(Main.dataReadWrite, 1))
        Assert.Equal({"SELECT ALL", "USER_DATA_01 ", "MFR_SPECIFIC_02"}, Column(Main.dataUsrMfrReadWrite, 1))
        ' Columns 3 and 4 hold each user row's read and write transfer by name: Blockread and
        ' Blockwrite for USER_DATA_01, Readword and Writeword for MFR_SPECIFIC_02, and empty for
        ' SELECT ALL.
        Assert.Equal({"", "Blockread", "Readword"}, Column(Main.dataUsrMfrReadWrite, 3))
        Assert.Equal({"", "Blockwrite", "Writeword"}, Column(Main.dataUsrMfrReadWrite, 4))
    End Sub

    <Fact>
    Public Sub EditConfigurationFillsTheFormThenRewritesAndReloads()
        Dim path As String = Config(92, "PAGE", "USER_DATA_01 ")

        Answer(Sub() Main.EditConfigurationToolStripMenuItem.PerformClick(), path)
        Dim form As frmPMBusConfig = ConfigForm
        Assert.Equal("PSU", form.txtpowersupplyname.Text)
        Assert.Equal(92D, form.numPMbusAddress.Value)
        Assert.Equal({"PAGE", "USER_DATA_01 "}, form.chkpmbusCommand.CheckedItems.Cast(Of String)())

        form.txtpowersupplyname.Text = "PSU2"
        form.chkpmbusCommand.SetItemChecked(form.chkpmbusCommand.Items.IndexOf("PAGE"), False)
        ' No file name is given because an edit writes back to the file it opened, with no save
        ' dialog to answer.
        Assert.Equal({"Configuration file modified"}, Answer(Sub() form.cmdConfig.PerformClick()))

        Assert.Equal({"PSU2", "92", "1", "USER_DATA_01 "}, IO.File.ReadAllLines(path))
        Assert.Equal("PSU2", Main.lblPowerSupplyName.Text)
        Assert.Equal({"SELECT ALL", "USER_DATA_01 "}, Column(Main.dataUsrMfrReadWrite, 1))
        Assert.False(GlobalValue.Editconfiguration)
    End Sub

    <Fact>
    Public Sub SelectAllRowTicksAndClearsEveryRowOfBothGrids()
        Main.openConfiguration(Config(93, "PAGE", "OPERATION", "MFR_SPECIFIC_00", "USER_DATA_00"))
        For Each grid As DataGridView In {Main.dataReadWrite, Main.dataUsrMfrReadWrite}
            grid.CurrentCell = grid.Item(0, 0)
            For Each ticked As Boolean In {True, False}
                ' Each click on the SELECT ALL tick sets every other row: the first click to True,
                ' the second back to False. Column gives values as text, hence ToString.
                Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(0, 0))
                Assert.All(Column(grid, 0).Skip(1), Sub(value) Assert.Equal(ticked.ToString(), value))
            Next
        Next
    End Sub

    <Fact>
    Public Sub SelectAllInTheCommandListTicksAndClearsEveryCommand()
        Main.mnuNew.PerformClick()
        Dim list As CheckedListBox = ConfigForm.chkpmbusCommand
        ' Item 0 of the list is the select-all entry. Ticking it ticks every item, itself
        ' included, and unticking it clears them all.
        list.SetItemChecked(0, True)
        Assert.Equal(list.Items.Count, list.CheckedItems.Count)
        list.SetItemChecked(0, False)
        Assert.Equal(0, list.CheckedItems.Count)
    End Sub

    <Fact>
    Public Sub EscapeClosesTheConfigFormAndExitClosesTheWindow()
        Main.mnuNew.PerformClick()
        Dim form As frmPMBusConfig = ConfigForm
        Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(form.IsDisposed)
        Main.mnuExit.PerformClick()
        Assert.True(Main.IsDisposed)
    End Sub

End Class
