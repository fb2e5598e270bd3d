<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPMBusConfig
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
        Me.lblNoofoutput = New System.Windows.Forms.Label
        Me.chkpmbusCommand = New System.Windows.Forms.CheckedListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblpmbuscommand = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtpowersupplyname = New System.Windows.Forms.TextBox
        Me.cmdConfig = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.numNumofOutput = New System.Windows.Forms.NumericUpDown
        Me.numPMbusAddress = New System.Windows.Forms.NumericUpDown
        Me.lblpowersupply = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numNumofOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPMbusAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNoofoutput
        '
        Me.lblNoofoutput.AutoSize = True
        Me.lblNoofoutput.Location = New System.Drawing.Point(6, 64)
        Me.lblNoofoutput.Name = "lblNoofoutput"
        Me.lblNoofoutput.Size = New System.Drawing.Size(71, 13)
        Me.lblNoofoutput.TabIndex = 10
        Me.lblNoofoutput.Text = "No of outputs"
        '
        'chkpmbusCommand
        '
        Me.chkpmbusCommand.FormattingEnabled = True
        Me.chkpmbusCommand.Items.AddRange(New Object() {"SELECT ALL", "PAGE", "OPERATION", "ON_OFF_CONFIG", "CLEAR_FAULTS", "WRITE_PROTECT", "STORE_DEFAULT_ALL", "RESTORE_DEFAULT_ALL", "STORE_DEFAULT_CODE", "RESTORE_DEFAULT_CODE", "STORE_USER_ALL", "RESTORE_USER_ALL", "STORE_USER_CODE", "RESTORE_USER_CODE", "VOUT_MODE", "VOUT_COMMAND", "VOUT_TRIM", "VOUT_CAL", "VOUT_MAX", "VOUT_MARGIN_HIGH", "VOUT_MARGIN_LOW", "VOUT_TRANSITION_RATE", "VOUT_DROOP", "VOLTAGE_SCALE_LOOP", "VOLTAGE_SCALE_MONITOR", "COEFFICIENTS", "POUT_MAX", "MAX_DUTY", "FREQUENCY_SWITCH", "VIN_ON", "VIN_OFF", "INTERLEAVE", "IOUT_SCALE", "IOUT_CAL_OFFSET", "VFAN_1", "VFAN_2", "VOUT_OV_FAULT_LIMIT", "VOUT_OV_FAULT_RESPONSE", "VOUT_OV_WARN_LIMIT", "VOUT_UV_WARN_LIMIT", "VOUT_UV_FAULT_LIMIT", "VOUT_UV_FAULT_RESPONSE", "IOUT_OC_FAULT_LIMIT", "IOUT_OC_FAULT_RESPONSE", "IOUT_OC_LV_FAULT_LIMIT", "IOUT_OC_LV_FAULT_RESPONSE", "IOUT_OC_WARN_LIMIT", "IOUT_UC_FAULT_LIMIT", "IOUT_UC_FAULT_RESPONSE", "POUT_FAULT_LIMIT", "POUT_MAX_FAULT_RESPONSE", "OT_FAULT_LIMIT", "OT_FAULT_RESPONSE", "OT_WARN_LIMIT", "UT_WARN_LIMIT", "UT_FAULT_LIMIT", "UT_FAULT_RESPONSE", "VIN_OV_FAULT_LIMIT", "VIN_OV_FAULT_RESPONSE", "VIN_OV_WARN_LIMIT", "VIN_UV_WARN_LIMIT", "VIN_UV_FAULT_LIMIT", "VIN_UV_FAULT_RESPONSE", "IIN_OC_FAULT_LIMIT", "IIN_OC_FAULT_RESPONSE", "IIN_OC_WARN_LIMIT", "POWER_GOOD_ON", "POWER_GOOD_OFF", "TON_DELAY", "TON_RISE", "TON_MAX_FAULT_LIMIT", "TON_MAX_FAULT_RESPONSE", "TOFF_DELAY", "TOFF_FALL", "TOFF_MAX_FAULT_LIMIT", "TOFF_MAX_FAULT_RESPONSE", "STATUS_BYTE", "STATUS_WORD", "STATUS_VOUT", "STATUS_IOUT", "STATUS_INPUT", "STATUS_TEMPERATURE", "STATUS_CML", "STATUS_OTHER", "STATUS_MFR_SPECIFIC", "READ_VIN", "READ_IIN", "READ_VCAP", "READ_VOUT", "READ_IOUT", "READ_TEMPERATURE_1", "READ_TEMPERATURE_2", "READ_TEMPERATURE_3", "READ_FAN_SPEED_1", "READ_FAN_SPEED_2", "READ_VFAN_1", "READ_VFAN_2", "READ_DUTY_CYCLE", "READ_FREQUENCY", "PMBUS_REVISION", "MFR_ID", "MFR_MODEL", "MFR_REVISION", "MFR_LOCATION", "MFR_DATE", "MFR_SERIAL", "MFR_VIN_MIN", "MFR_VIN_MAX", "MFR_IIN_MAX", "MFR_PIN_MAX", "MFR_VOUT_MIN", "MFR_VOUT_MAX", "MFR_IOUT_MAX", "MFR_POUT_MAX", "MFR_TAMBIENT_MAX", "MFR_TAMBIENT_MIN", "MAX", "USER_DATA_00", "USER_DATA_01 ", "USER_DATA_02 ", "USER_DATA_03 ", "USER_DATA_04 ", "USER_DATA_05 ", "USER_DATA_06 ", "USER_DATA_07 ", "USER_DATA_08 ", "USER_DATA_09", "USER_DATA_10 ", "USER_DATA_11 ", "USER_DATA_12 ", "USER_DATA_13 ", "USER_DATA_14 ", "USER_DATA_15 ", "MFR_SPECIFIC_00", "MFR_SPECIFIC_01", "MFR_SPECIFIC_02", "MFR_SPECIFIC_03", "MFR_SPECIFIC_04", "MFR_SPECIFIC_05", "MFR_SPECIFIC_06", "MFR_SPECIFIC_07", "MFR_SPECIFIC_08", "MFR_SPECIFIC_09", "MFR_SPECIFIC_10", "MFR_SPECIFIC_11", "MFR_SPECIFIC_12 ", "MFR_SPECIFIC_13 ", "MFR_SPECIFIC_14", "MFR_SPECIFIC_15", "MFR_SPECIFIC_16", "MFR_SPECIFIC_17", "MFR_SPECIFIC_18", "MFR_SPECIFIC_19", "MFR_SPECIFIC_20", "MFR_SPECIFIC_21", "MFR_SPECIFIC_22", "MFR_SPECIFIC_23", "MFR_SPECIFIC_24", "MFR_SPECIFIC_25", "MFR_SPECIFIC_26", "MFR_SPECIFIC_27", "MFR_SPECIFIC_28 ", "MFR_SPECIFIC_29 ", "MFR_SPECIFIC_30", "MFR_SPECIFIC_31", "MFR_SPECIFIC_32 ", "MFR_SPECIFIC_33 ", "MFR_SPECIFIC_34", "MFR_SPECIFIC_35 ", "MFR_SPECIFIC_36", "MFR_SPECIFIC_37", "MFR_SPECIFIC_38 ", "MFR_SPECIFIC_39 ", "MFR_SPECIFIC_40", "MFR_SPECIFIC_41", "MFR_SPECIFIC_42", "MFR_SPECIFIC_43 ", "MFR_SPECIFIC_44 ", "MFR_SPECIFIC_45"})
        Me.chkpmbusCommand.Location = New System.Drawing.Point(106, 19)
        Me.chkpmbusCommand.Name = "chkpmbusCommand"
        Me.chkpmbusCommand.Size = New System.Drawing.Size(171, 199)
        Me.chkpmbusCommand.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Location = New System.Drawing.Point(68, -72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Power Supply Configuration"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblpmbuscommand)
        Me.GroupBox2.Controls.Add(Me.chkpmbusCommand)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(333, 234)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'lblpmbuscommand
        '
        Me.lblpmbuscommand.AutoSize = True
        Me.lblpmbuscommand.Location = New System.Drawing.Point(6, 84)
        Me.lblpmbuscommand.Name = "lblpmbuscommand"
        Me.lblpmbuscommand.Size = New System.Drawing.Size(95, 13)
        Me.lblpmbuscommand.TabIndex = 1
        Me.lblpmbuscommand.Text = "PMBus commands"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(6, 42)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(82, 13)
        Me.lblAddress.TabIndex = 8
        Me.lblAddress.Text = "PMBus Address"
        '
        'txtpowersupplyname
        '
        Me.txtpowersupplyname.Location = New System.Drawing.Point(106, 16)
        Me.txtpowersupplyname.MaxLength = 20
        Me.txtpowersupplyname.Name = "txtpowersupplyname"
        Me.txtpowersupplyname.Size = New System.Drawing.Size(215, 20)
        Me.txtpowersupplyname.TabIndex = 7
        '
        'cmdConfig
        '
        Me.cmdConfig.Location = New System.Drawing.Point(128, 410)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(98, 28)
        Me.cmdConfig.TabIndex = 6
        Me.cmdConfig.Text = "&Configure"
        Me.cmdConfig.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numNumofOutput)
        Me.GroupBox1.Controls.Add(Me.numPMbusAddress)
        Me.GroupBox1.Controls.Add(Me.lblNoofoutput)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
        Me.GroupBox1.Controls.Add(Me.txtpowersupplyname)
        Me.GroupBox1.Controls.Add(Me.lblpowersupply)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 105)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'numNumofOutput
        '
        Me.numNumofOutput.Location = New System.Drawing.Point(106, 67)
        Me.numNumofOutput.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numNumofOutput.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNumofOutput.Name = "numNumofOutput"
        Me.numNumofOutput.Size = New System.Drawing.Size(74, 20)
        Me.numNumofOutput.TabIndex = 13
        Me.numNumofOutput.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numPMbusAddress
        '
        Me.numPMbusAddress.Location = New System.Drawing.Point(106, 40)
        Me.numPMbusAddress.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.numPMbusAddress.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPMbusAddress.Name = "numPMbusAddress"
        Me.numPMbusAddress.Size = New System.Drawing.Size(74, 20)
        Me.numPMbusAddress.TabIndex = 12
        Me.numPMbusAddress.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblpowersupply
        '
        Me.lblpowersupply.AutoSize = True
        Me.lblpowersupply.Location = New System.Drawing.Point(6, 16)
        Me.lblpowersupply.Name = "lblpowersupply"
        Me.lblpowersupply.Size = New System.Drawing.Size(99, 13)
        Me.lblpowersupply.TabIndex = 6
        Me.lblpowersupply.Text = "Power supply name"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTitle.Location = New System.Drawing.Point(125, 19)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(163, 13)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "Power Supply Configuration"
        '
        'frmPMBusConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(379, 448)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdConfig)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmPMBusConfig"
        Me.Text = "PMBus Configuration"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numNumofOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPMbusAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNoofoutput As System.Windows.Forms.Label
    Friend WithEvents chkpmbusCommand As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblpmbuscommand As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtpowersupplyname As System.Windows.Forms.TextBox
    Friend WithEvents cmdConfig As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblpowersupply As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents numPMbusAddress As System.Windows.Forms.NumericUpDown
    Friend WithEvents numNumofOutput As System.Windows.Forms.NumericUpDown
End Class
