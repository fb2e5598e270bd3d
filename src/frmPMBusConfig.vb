Public Class frmPMBusConfig
    ''' <summary>
    ''' Writing the file only proceeds once the power supply name passes validateValue; otherwise
    ''' the message has already been shown and the form stays open for correction.
    ''' </summary>
    Private Sub cmdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfig.Click
        If Not validateValue() Then
            Exit Sub
        End If
        createFile()
    End Sub
    ''' <summary>
    ''' Both branches write the same line order: supply name, PMBus address, number of outputs, then
    ''' one line per checked command in list order.
    ''' </summary>
    Private Sub createFile()
        Dim dlgSave As SaveFileDialog = New SaveFileDialog()
        Dim filename As String
        Dim filenameExtension As String
        Dim i As Integer
        Try
            'create a new configuration file
            If Not GlobalValue.Editconfiguration = True Then
                dlgSave.Filter = "config file (*.config)|*.config"
                If (dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    filename = dlgSave.FileName
                    ' The last seven characters are compared with ".config". For example, "psu"
                    ' becomes "psu.config", while "psu.config" is kept as is.
                    filenameExtension = filename.Substring(filename.Length() - 7, 7)
                    If Not filenameExtension = ".config" Then
                        filename = filename & ".config"
                    End If

                    Using writer As IO.StreamWriter = IO.File.CreateText(filename)
                        writer.WriteLine(txtpowersupplyname.Text)
                        writer.WriteLine(numPMbusAddress.Value)
                        writer.WriteLine(numNumofOutput.Value)
                        ' CheckedItems includes the first list item when it is ticked, so its text
                        ' is written as a command line too.
                        For i = 0 To chkpmbusCommand.CheckedItems.Count - 1
                            writer.WriteLine(chkpmbusCommand.CheckedItems(i).ToString)

                        Next
                        writer.Close()
                        MsgBox("New configuration file created", MsgBoxStyle.Information)
                        ' The saved file is loaded through PMBusDebug.openConfiguration before
                        ' this form closes.
                        PMBusDebug.openConfiguration(filename)
                        Me.Close()
                    End Using

                End If
            Else
                'modify existing file
                Using writer As IO.StreamWriter = IO.File.CreateText(GlobalValue.strFileName)

                    writer.WriteLine(txtpowersupplyname.Text)
                    writer.WriteLine(numPMbusAddress.Value)
                    writer.WriteLine(numNumofOutput.Value)

                    For i = 0 To chkpmbusCommand.CheckedItems.Count - 1
                        writer.WriteLine(chkpmbusCommand.CheckedItems(i).ToString)

                    Next
                    writer.Close()
                    MsgBox("Configuration file modified", MsgBoxStyle.Information)
                    PMBusDebug.openConfiguration(GlobalValue.strFileName)
                    ' Clearing the shared edit flag and file name makes the next use of this form
                    ' create a new file by default.
                    GlobalValue.Editconfiguration = False
                    GlobalValue.strFileName = ""
                    Me.Close()
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' IsNumeric rejects names that parse as numbers, such as "12" or "1.5". An empty name is also
    ''' rejected, while "PSU1" passes.
    ''' </summary>
    Private Function validateValue() As Boolean
        If IsNumeric(txtpowersupplyname.Text) Or txtpowersupplyname.TextLength = 0 Then
            MsgBox("Please enter the Alphanumeric value", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function


    Private Sub chkpmbusCommand_ImeModeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkpmbusCommand.ImeModeChanged

    End Sub

    ''' <summary>
    ''' Item 0 acts as a select-all toggle. ItemCheck fires before the check state changes, so
    ''' e.NewValue gives the state being applied. Checking other items re-raises this event with a
    ''' nonzero index, which the code ignores.
    ''' </summary>
    Private Sub chkpmbusCommand_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkpmbusCommand.ItemCheck
        Dim i As Int16
        Try
            If e.Index = 0 Then
                If e.NewValue = Windows.Forms.CheckState.Checked Then
                    For i = 1 To chkpmbusCommand.Items.Count - 1
                        chkpmbusCommand.SetItemChecked(i, True)
                    Next
                Else
                    For i = 1 To chkpmbusCommand.Items.Count - 1
                        chkpmbusCommand.SetItemChecked(i, False)
                    Next
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub chkpmbusCommand_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkpmbusCommand.Leave

    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 

    End Sub

    Private Sub frmPMBusConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Pressing Escape closes the form without writing anything.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()

        End If
    End Sub

    Private Sub frmPMBusConfig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub
End Class
