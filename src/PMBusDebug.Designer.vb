<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PMBusDebug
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
        Me.cmdReadData = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNoofoutput = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPMBusAddress = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPowerSupplyName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EDitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dataUsrMfrReadWrite = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.lblusrmfrcommend = New System.Windows.Forms.Label()
        Me.lblComandtitle = New System.Windows.Forms.Label()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.dataReadWrite = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PMBusCommand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblAlert = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPMBusAlert = New System.Windows.Forms.Label()
        Me.chkps5 = New System.Windows.Forms.CheckBox()
        Me.chkps4 = New System.Windows.Forms.CheckBox()
        Me.chkps3 = New System.Windows.Forms.CheckBox()
        Me.chkps2 = New System.Windows.Forms.CheckBox()
        Me.chkps1 = New System.Windows.Forms.CheckBox()
        Me.chkWriteProtect = New System.Windows.Forms.CheckBox()
        Me.chkPECEnabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dataUsrMfrReadWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataReadWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdReadData
        '
        Me.cmdReadData.Location = New System.Drawing.Point(605, 275)
        Me.cmdReadData.Name = "cmdReadData"
        Me.cmdReadData.Size = New System.Drawing.Size(75, 23)
        Me.cmdReadData.TabIndex = 20
        Me.cmdReadData.Text = "Refresh"
        Me.cmdReadData.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(338, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "PMBus debug"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(219, 22)
        Me.mnuOpen.Text = "&Open Configuration"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNoofoutput)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblPMBusAddress)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblPowerSupplyName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 82)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'lblNoofoutput
        '
        Me.lblNoofoutput.AutoSize = True
        Me.lblNoofoutput.Location = New System.Drawing.Point(120, 57)
        Me.lblNoofoutput.Name = "lblNoofoutput"
        Me.lblNoofoutput.Size = New System.Drawing.Size(0, 13)
        Me.lblNoofoutput.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "No of Outputs:"
        '
        'lblPMBusAddress
        '
        Me.lblPMBusAddress.AutoSize = True
        Me.lblPMBusAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPMBusAddress.Location = New System.Drawing.Point(120, 37)
        Me.lblPMBusAddress.Name = "lblPMBusAddress"
        Me.lblPMBusAddress.Size = New System.Drawing.Size(0, 13)
        Me.lblPMBusAddress.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PMBus Address:"
        '
        'lblPowerSupplyName
        '
        Me.lblPowerSupplyName.AutoSize = True
        Me.lblPowerSupplyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPowerSupplyName.Location = New System.Drawing.Point(120, 16)
        Me.lblPowerSupplyName.Name = "lblPowerSupplyName"
        Me.lblPowerSupplyName.Size = New System.Drawing.Size(0, 13)
        Me.lblPowerSupplyName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Power supply name:"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.ToolStripMenuItem3, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(219, 22)
        Me.mnuNew.Text = "&New Configuration"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(216, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuExit.Size = New System.Drawing.Size(219, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.EDitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(818, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "New Configuration"
        '
        'EDitToolStripMenuItem
        '
        Me.EDitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditConfigurationToolStripMenuItem})
        Me.EDitToolStripMenuItem.Name = "EDitToolStripMenuItem"
        Me.EDitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EDitToolStripMenuItem.Text = "&Edit"
        '
        'EditConfigurationToolStripMenuItem
        '
        Me.EditConfigurationToolStripMenuItem.Name = "EditConfigurationToolStripMenuItem"
        Me.EditConfigurationToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.EditConfigurationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.EditConfigurationToolStripMenuItem.Text = "Edit Configuration"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dataUsrMfrReadWrite)
        Me.GroupBox2.Controls.Add(Me.lblusrmfrcommend)
        Me.GroupBox2.Controls.Add(Me.lblComandtitle)
        Me.GroupBox2.Controls.Add(Me.cmdApply)
        Me.GroupBox2.Controls.Add(Me.dataReadWrite)
        Me.GroupBox2.Controls.Add(Me.cmdReadData)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 147)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(784, 304)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'dataUsrMfrReadWrite
        '
        Me.dataUsrMfrReadWrite.AllowUserToAddRows = False
        Me.dataUsrMfrReadWrite.AllowUserToDeleteRows = False
        Me.dataUsrMfrReadWrite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataUsrMfrReadWrite.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dataUsrMfrReadWrite.Location = New System.Drawing.Point(319, 38)
        Me.dataUsrMfrReadWrite.Name = "dataUsrMfrReadWrite"
        Me.dataUsrMfrReadWrite.Size = New System.Drawing.Size(459, 220)
        Me.dataUsrMfrReadWrite.TabIndex = 25
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "User/MFR command"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "Value"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "Read data"
        Me.Column5.Items.AddRange(New Object() {"", "Readbyte", "Readword", "Blockread", "Blockreadblockwriteprocesscall"})
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Write data"
        Me.Column6.Items.AddRange(New Object() {"", "Sendbyte", "Writebyte", "Writeword", "Blockwrite"})
        Me.Column6.Name = "Column6"
        '
        'lblusrmfrcommend
        '
        Me.lblusrmfrcommend.AutoSize = True
        Me.lblusrmfrcommend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblusrmfrcommend.Location = New System.Drawing.Point(428, 16)
        Me.lblusrmfrcommend.Name = "lblusrmfrcommend"
        Me.lblusrmfrcommend.Size = New System.Drawing.Size(255, 13)
        Me.lblusrmfrcommend.TabIndex = 24
        Me.lblusrmfrcommend.Text = "PMBus USER/MANUFACTURER commands"
        '
        'lblComandtitle
        '
        Me.lblComandtitle.AutoSize = True
        Me.lblComandtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComandtitle.Location = New System.Drawing.Point(82, 16)
        Me.lblComandtitle.Name = "lblComandtitle"
        Me.lblComandtitle.Size = New System.Drawing.Size(110, 13)
        Me.lblComandtitle.TabIndex = 23
        Me.lblComandtitle.Text = "PMBus Commands"
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(686, 275)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdApply.TabIndex = 22
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'dataReadWrite
        '
        Me.dataReadWrite.AllowUserToAddRows = False
        Me.dataReadWrite.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dataReadWrite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataReadWrite.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.PMBusCommand, Me.value})
        Me.dataReadWrite.Location = New System.Drawing.Point(6, 38)
        Me.dataReadWrite.Name = "dataReadWrite"
        Me.dataReadWrite.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dataReadWrite.Size = New System.Drawing.Size(278, 220)
        Me.dataReadWrite.TabIndex = 21
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'PMBusCommand
        '
        Me.PMBusCommand.HeaderText = "PMBus Command"
        Me.PMBusCommand.Name = "PMBusCommand"
        Me.PMBusCommand.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PMBusCommand.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'value
        '
        Me.value.HeaderText = "Value"
        Me.value.Name = "value"
        Me.value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblAlert)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblPMBusAlert)
        Me.GroupBox3.Controls.Add(Me.chkps5)
        Me.GroupBox3.Controls.Add(Me.chkps4)
        Me.GroupBox3.Controls.Add(Me.chkps3)
        Me.GroupBox3.Controls.Add(Me.chkps2)
        Me.GroupBox3.Controls.Add(Me.chkps1)
        Me.GroupBox3.Controls.Add(Me.chkWriteProtect)
        Me.GroupBox3.Controls.Add(Me.chkPECEnabled)
        Me.GroupBox3.Location = New System.Drawing.Point(391, 59)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(409, 82)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        '
        'lblAlert
        '
        Me.lblAlert.AutoSize = True
        Me.lblAlert.Location = New System.Drawing.Point(327, 13)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(13, 13)
        Me.lblAlert.TabIndex = 3
        Me.lblAlert.Text = "1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "CONTROL"
        '
        'lblPMBusAlert
        '
        Me.lblPMBusAlert.AutoSize = True
        Me.lblPMBusAlert.Location = New System.Drawing.Point(246, 13)
        Me.lblPMBusAlert.Name = "lblPMBusAlert"
        Me.lblPMBusAlert.Size = New System.Drawing.Size(65, 13)
        Me.lblPMBusAlert.TabIndex = 2
        Me.lblPMBusAlert.Text = "PMBus Alert"
        '
        'chkps5
        '
        Me.chkps5.AutoSize = True
        Me.chkps5.Location = New System.Drawing.Point(262, 56)
        Me.chkps5.Name = "chkps5"
        Me.chkps5.Size = New System.Drawing.Size(46, 17)
        Me.chkps5.TabIndex = 8
        Me.chkps5.Text = "PS5"
        Me.chkps5.UseVisualStyleBackColor = True
        '
        'chkps4
        '
        Me.chkps4.AutoSize = True
        Me.chkps4.Location = New System.Drawing.Point(216, 55)
        Me.chkps4.Name = "chkps4"
        Me.chkps4.Size = New System.Drawing.Size(46, 17)
        Me.chkps4.TabIndex = 7
        Me.chkps4.Text = "PS4"
        Me.chkps4.UseVisualStyleBackColor = True
        '
        'chkps3
        '
        Me.chkps3.AutoSize = True
        Me.chkps3.Location = New System.Drawing.Point(175, 56)
        Me.chkps3.Name = "chkps3"
        Me.chkps3.Size = New System.Drawing.Size(46, 17)
        Me.chkps3.TabIndex = 6
        Me.chkps3.Text = "PS3"
        Me.chkps3.UseVisualStyleBackColor = True
        '
        'chkps2
        '
        Me.chkps2.AutoSize = True
        Me.chkps2.Location = New System.Drawing.Point(123, 55)
        Me.chkps2.Name = "chkps2"
        Me.chkps2.Size = New System.Drawing.Size(46, 17)
        Me.chkps2.TabIndex = 5
        Me.chkps2.Text = "PS2"
        Me.chkps2.UseVisualStyleBackColor = True
        '
        'chkps1
        '
        Me.chkps1.AutoSize = True
        Me.chkps1.Location = New System.Drawing.Point(71, 56)
        Me.chkps1.Name = "chkps1"
        Me.chkps1.Size = New System.Drawing.Size(46, 17)
        Me.chkps1.TabIndex = 4
        Me.chkps1.Text = "PS1"
        Me.chkps1.UseVisualStyleBackColor = True
        '
        'chkWriteProtect
        '
        Me.chkWriteProtect.AutoSize = True
        Me.chkWriteProtect.Location = New System.Drawing.Point(112, 12)
        Me.chkWriteProtect.Name = "chkWriteProtect"
        Me.chkWriteProtect.Size = New System.Drawing.Size(87, 17)
        Me.chkWriteProtect.TabIndex = 2
        Me.chkWriteProtect.Text = "Write protect"
        Me.chkWriteProtect.UseVisualStyleBackColor = True
        '
        'chkPECEnabled
        '
        Me.chkPECEnabled.AutoSize = True
        Me.chkPECEnabled.Checked = True
        Me.chkPECEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPECEnabled.Location = New System.Drawing.Point(9, 12)
        Me.chkPECEnabled.Name = "chkPECEnabled"
        Me.chkPECEnabled.Size = New System.Drawing.Size(89, 17)
        Me.chkPECEnabled.TabIndex = 0
        Me.chkPECEnabled.Text = "PEC Enabled"
        Me.chkPECEnabled.UseVisualStyleBackColor = True
        '
        'PMBusDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 483)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.Name = "PMBusDebug"
        Me.Text = "PMBusDebug"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dataUsrMfrReadWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataReadWrite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdReadData As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNoofoutput As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPMBusAddress As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPowerSupplyName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EDitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataReadWrite As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PMBusCommand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents lblComandtitle As System.Windows.Forms.Label
    Friend WithEvents lblusrmfrcommend As System.Windows.Forms.Label
    Friend WithEvents dataUsrMfrReadWrite As System.Windows.Forms.DataGridView
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWriteProtect As System.Windows.Forms.CheckBox
    Friend WithEvents chkPECEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkps5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkps4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkps3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkps2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkps1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPMBusAlert As System.Windows.Forms.Label
    Friend WithEvents lblAlert As System.Windows.Forms.Label

End Class
