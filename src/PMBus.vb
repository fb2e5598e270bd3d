Namespace PMBus
    ''' <summary>
    ''' The PMBus command layer on the adapter: command codes, each standard command's write
    ''' transfer, and reads and writes by transfer name. The adapter's own transfers and lines are
    ''' inherited as they are.
    ''' </summary>
    Public Class PMBus
        Inherits USB_Adapter_Driver.USB_Adapter

        ' One member per name in frmPMBusConfig's list, lower-cased, valued by its command code.
        Public Enum Command As Byte
            page = &H00
            operation = &H01
            on_off_config = &H02
            clear_faults = &H03
            write_protect = &H10
            store_default_all = &H11
            restore_default_all = &H12
            store_default_code = &H13
            restore_default_code = &H14
            store_user_all = &H15
            restore_user_all = &H16
            store_user_code = &H17
            restore_user_code = &H18
            vout_mode = &H20
            vout_command = &H21
            vout_trim = &H22
            vout_cal = &H23
            vout_max = &H24
            vout_margin_high = &H25
            vout_margin_low = &H26
            vout_transition_rate = &H27
            vout_droop = &H28
            voltage_scale_loop = &H29
            voltage_scale_monitor = &H2A
            coefficients = &H30
            pout_max = &H31
            max_duty = &H32
            frequency_switch = &H33
            vin_on = &H35
            vin_off = &H36
            interleave = &H37
            iout_scale = &H38
            iout_cal_offset = &H39
            vfan_1 = &H3B
            vfan_2 = &H3C
            vout_ov_fault_limit = &H40
            vout_ov_fault_response = &H41
            vout_ov_warn_limit = &H42
            vout_uv_warn_limit = &H43
            vout_uv_fault_limit = &H44
            vout_uv_fault_response = &H45
            iout_oc_fault_limit = &H46
            iout_oc_fault_response = &H47
            iout_oc_lv_fault_limit = &H48
            iout_oc_lv_fault_response = &H49
            iout_oc_warn_limit = &H4A
            iout_uc_fault_limit = &H4B
            iout_uc_fault_response = &H4C
            pout_fault_limit = &H68
            pout_max_fault_response = &H69
            ot_fault_limit = &H4F
            ot_fault_response = &H50
            ot_warn_limit = &H51
            ut_warn_limit = &H52
            ut_fault_limit = &H53
            ut_fault_response = &H54
            vin_ov_fault_limit = &H55
            vin_ov_fault_response = &H56
            vin_ov_warn_limit = &H57
            vin_uv_warn_limit = &H58
            vin_uv_fault_limit = &H59
            vin_uv_fault_response = &H5A
            iin_oc_fault_limit = &H5B
            iin_oc_fault_response = &H5C
            iin_oc_warn_limit = &H5D
            power_good_on = &H5E
            power_good_off = &H5F
            ton_delay = &H60
            ton_rise = &H61
            ton_max_fault_limit = &H62
            ton_max_fault_response = &H63
            toff_delay = &H64
            toff_fall = &H65
            toff_max_fault_limit = &H66
            toff_max_fault_response = &H67
            status_byte = &H78
            status_word = &H79
            status_vout = &H7A
            status_iout = &H7B
            status_input = &H7C
            status_temperature = &H7D
            status_cml = &H7E
            status_other = &H7F
            status_mfr_specific = &H80
            read_vin = &H88
            read_iin = &H89
            read_vcap = &H8A
            read_vout = &H8B
            read_iout = &H8C
            read_temperature_1 = &H8D
            read_temperature_2 = &H8E
            read_temperature_3 = &H8F
            read_fan_speed_1 = &H90
            read_fan_speed_2 = &H91
            read_vfan_1 = &H92
            read_vfan_2 = &H93
            read_duty_cycle = &H94
            read_frequency = &H95
            pmbus_revision = &H98
            mfr_id = &H99
            mfr_model = &H9A
            mfr_revision = &H9B
            mfr_location = &H9C
            mfr_date = &H9D
            mfr_serial = &H9E
            mfr_vin_min = &HA0
            mfr_vin_max = &HA1
            mfr_iin_max = &HA2
            mfr_pin_max = &HA3
            mfr_vout_min = &HA4
            mfr_vout_max = &HA5
            mfr_iout_max = &HA6
            mfr_pout_max = &HA7
            mfr_tambient_max = &HA8
            mfr_tambient_min = &HA9
            user_data_00 = &HB0
            user_data_01 = &HB1
            user_data_02 = &HB2
            user_data_03 = &HB3
            user_data_04 = &HB4
            user_data_05 = &HB5
            user_data_06 = &HB6
            user_data_07 = &HB7
            user_data_08 = &HB8
            user_data_09 = &HB9
            user_data_10 = &HBA
            user_data_11 = &HBB
            user_data_12 = &HBC
            user_data_13 = &HBD
            user_data_14 = &HBE
            user_data_15 = &HBF
            mfr_specific_00 = &HD0
            mfr_specific_01 = &HD1
            mfr_specific_02 = &HD2
            mfr_specific_03 = &HD3
            mfr_specific_04 = &HD4
            mfr_specific_05 = &HD5
            mfr_specific_06 = &HD6
            mfr_specific_07 = &HD7
            mfr_specific_08 = &HD8
            mfr_specific_09 = &HD9
            mfr_specific_10 = &HDA
            mfr_specific_11 = &HDB
            mfr_specific_12 = &HDC
            mfr_specific_13 = &HDD
            mfr_specific_14 = &HDE
            mfr_specific_15 = &HDF
            mfr_specific_16 = &HE0
            mfr_specific_17 = &HE1
            mfr_specific_18 = &HE2
            mfr_specific_19 = &HE3
            mfr_specific_20 = &HE4
            mfr_specific_21 = &HE5
            mfr_specific_22 = &HE6
            mfr_specific_23 = &HE7
            mfr_specific_24 = &HE8
            mfr_specific_25 = &HE9
            mfr_specific_26 = &HEA
            mfr_specific_27 = &HEB
            mfr_specific_28 = &HEC
            mfr_specific_29 = &HED
            mfr_specific_30 = &HEE
            mfr_specific_31 = &HEF
            mfr_specific_32 = &HF0
            mfr_specific_33 = &HF1
            mfr_specific_34 = &HF2
            mfr_specific_35 = &HF3
            mfr_specific_36 = &HF4
            mfr_specific_37 = &HF5
            mfr_specific_38 = &HF6
            mfr_specific_39 = &HF7
            mfr_specific_40 = &HF8
            mfr_specific_41 = &HF9
            mfr_specific_42 = &HFA
            mfr_specific_43 = &HFB
            mfr_specific_44 = &HFC
            mfr_specific_45 = &HFD
        End Enum

        ''' <summary>
        ''' pmbusRead handles Readbyte, Readword and Blockread by name, and sends any other member
        ''' as a block write–block read process call with an empty write block.
        ''' </summary>
        Public Enum ReadTrans
            Readbyte
            Readword
            Blockread
            Blockreadblockwriteprocesscall
        End Enum

        ' Ordered so that Writeword and those before it carry two bytes or fewer.
        Public Enum WriteTrans
            Sendbyte
            Writebyte
            Writeword
            Blockwrite
            Addressrw
        End Enum

        ''' <summary>
        ''' Holds only the write transfer. commands() fills a fresh one on each call and returns it
        ''' by value, so changing the returned copy changes nothing stored.
        ''' </summary>
        Public Structure CommandStruct
            Public writeTrans As WriteTrans
        End Structure

        ''' <summary>
        ''' Gives a standard command's write transfer. Addressrw means it has none of its own: it is
        ''' read only, read by a process call, or a USER_DATA_/MFR_SPECIFIC_ command whose transfer
        ''' comes from the grid.
        ''' </summary>
        Public Function commands(ByVal cmd As Command) As CommandStruct
            ' Select Case takes the first case that matches, so the order of cases matters. The
            ' Writeword range vout_ov_fault_limit To pout_fault_limit compares values and spans
            ' &H40 to &H68, which also holds the *_fault_response codes. Those come out Writebyte
            ' only because the Writebyte case is tested first. For example, ot_fault_response
            ' (&H50) matches the second case, while ton_delay (&H60) matches none before the third
            ' and gets Writeword.
            Dim result As CommandStruct
            Select Case cmd
                ' These commands carry no data byte, only the command code.
                Case Command.clear_faults, Command.store_default_all, Command.restore_default_all, Command.store_user_all, Command.restore_user_all
                    result.writeTrans = WriteTrans.Sendbyte
                ' page To on_off_config covers &H00 to &H02. status_vout To status_mfr_specific
                ' covers &H7A to &H80, which leaves status_word (&H79) to the word case.
                Case Command.page To Command.on_off_config, Command.write_protect, Command.store_default_code, Command.restore_default_code,
                     Command.store_user_code, Command.restore_user_code, Command.vout_mode, Command.vout_ov_fault_response,
                     Command.vout_uv_fault_response, Command.iout_oc_fault_response, Command.iout_oc_lv_fault_response,
                     Command.iout_uc_fault_response, Command.ot_fault_response, Command.ut_fault_response, Command.vin_ov_fault_response,
                     Command.vin_uv_fault_response, Command.iin_oc_fault_response, Command.ton_max_fault_response,
                     Command.toff_max_fault_response, Command.pout_max_fault_response, Command.status_byte,
                     Command.status_vout To Command.status_mfr_specific
                    result.writeTrans = WriteTrans.Writebyte
                ' pout_max To vfan_2 is &H31 to &H3C, so coefficients (&H30) is left out and
                ' reaches Case Else.
                Case Command.vout_command To Command.voltage_scale_monitor, Command.pout_max To Command.vfan_2,
                     Command.vout_ov_fault_limit To Command.pout_fault_limit, Command.status_word
                    result.writeTrans = WriteTrans.Writeword
                ' Only mfr_id (&H99) to mfr_serial (&H9E) are written as blocks; pmbus_revision
                ' (&H98) and mfr_vin_min onward are not.
                Case Command.mfr_id To Command.mfr_serial
                    result.writeTrans = WriteTrans.Blockwrite
                ' Addressrw falls to the read_* codes, coefficients, pmbus_revision, mfr_vin_min
                ' to mfr_tambient_min, and every user_data_ and mfr_specific_ code.
                Case Else
                    result.writeTrans = WriteTrans.Addressrw
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Reads the command with the given transfer; on success data holds exactly the bytes read.
        ''' </summary>
        Public Function pmbusRead(ByVal address As Byte, ByVal cmd As Command, ByRef data() As Byte, ByVal trans As ReadTrans) As Status
            ' This buffer has room for 256 bytes, which is what the block transfers are handed.
            ' count is fixed by the byte and word branches and set through ByRef by the block
            ' calls.
            Dim buffer(255) As Byte
            Dim count As Integer
            Dim result As Status
            Select Case trans
                Case ReadTrans.Readbyte
                    count = 1
                    result = readByte(address, cmd, buffer(0))
                Case ReadTrans.Readword
                    count = 2
                    result = readWord(address, cmd, buffer(0), buffer(1))
                Case ReadTrans.Blockread
                    result = readBlock(address, cmd, count, buffer, False)
                Case Else
                    ' The process call writes an empty block (write count 0) and takes the reply's
                    ' length into count.
                    result = blockWriteBlockReadProcessCall(address, cmd, 0, New Byte() {}, count, buffer)
            End Select
            ' data is replaced only on success. On failure the caller's array is left as it was,
            ' so the Status must be checked before data is used.
            If result = Status.Success Then
                ' Trims the buffer to the bytes actually read. For example, a Readword returns a
                ' 2-element array {first, second}, and a three-byte block returns three elements.
                ReDim Preserve buffer(count - 1)
                data = buffer
            End If
            Return result
        End Function

        ''' <summary>
        ''' Writes data with the given transfer; Addressrw takes the command's own from commands().
        ''' </summary>
        Public Function pmbusWrite(ByVal address As Byte, ByVal cmd As Command, ByVal data() As Byte, ByVal trans As WriteTrans) As Status
            ' Addressrw means "use the command's own transfer". If commands() also gives
            ' Addressrw, as for read_vin or any user_data_ code, the Select below reaches Case
            ' Else and nothing is sent.
            If trans = WriteTrans.Addressrw Then
                trans = commands(cmd).writeTrans
            End If
            Select Case trans
                Case WriteTrans.Sendbyte
                    ' Sends the command code alone; data is never indexed, so it may be empty.
                    Return sendByte(address, cmd)
                Case WriteTrans.Writebyte
                    ' data must hold at least one byte; only data(0) is sent and any further bytes
                    ' are ignored.
                    Return writeByte(address, cmd, data(0))
                Case WriteTrans.Writeword
                    ' data must hold at least two bytes; bytes beyond the second are ignored.
                    Return writeWord(address, cmd, data(0), data(1))
                Case WriteTrans.Blockwrite
                    ' The whole array goes to the adapter as the block.
                    Return writeBlock(address, cmd, data)
                Case Else
                    ' Reached when Addressrw could not be resolved to a transfer of the command's
                    ' own.
                    Return Status.Failed
            End Select
        End Function

    End Class
End Namespace
