' Stand-in for the USB-to-SMBus adapter's driver and the PMBus device behind it, which are hardware
' and can't be had here. The device keeps, for each address and command, the data bytes of its last
' write and answers reads with them; a command never written is not acknowledged. No PEC is
' computed: withPec changes nothing.
Namespace USB_Adapter_Driver
    Public Class USB_Adapter

        Public Enum Status
            Success = 0
            Failed
        End Enum

        Public Enum LogicLevel
            Low = 0
            High = 1
        End Enum

        ' Shared, because the forms make a new object for every action and there is one bus.
        Private Shared ReadOnly written As New Dictionary(Of Integer, Byte())
        Private Shared pec As Boolean = True
        Private Shared writeProtect As LogicLevel = LogicLevel.Low
        Private Shared controlLines As Short = 0
        ' No device here pulls SMBALERT#, so it reads High; a test may set it.
        Public Shared alertLevel As LogicLevel = LogicLevel.High

        Private Shared Function keep(ByVal address As Byte, ByVal command As Byte, ByVal data() As Byte) As Status
            written(address * 256 + command) = data
            Return Status.Success
        End Function

        ' Gives the bytes last written to the command, or Nothing when it holds fewer than needed.
        Private Shared Function answer(ByVal address As Byte, ByVal command As Byte, ByVal needed As Integer) As Byte()
            Dim data() As Byte = Nothing
            If written.TryGetValue(address * 256 + command, data) AndAlso data.Length >= needed Then
                Return data
            End If
            Return Nothing
        End Function

        Public Function sendByte(ByVal address As Byte, ByVal command As Byte) As Status
            Return Status.Success
        End Function

        Public Function writeByte(ByVal address As Byte, ByVal command As Byte, ByVal data As Byte) As Status
            Return keep(address, command, New Byte() {data})
        End Function

        Public Function writeWord(ByVal address As Byte, ByVal command As Byte, ByVal first As Byte, ByVal second As Byte) As Status
            Return keep(address, command, New Byte() {first, second})
        End Function

        Public Function writeBlock(ByVal address As Byte, ByVal command As Byte, ByVal data() As Byte) As Status
            Return keep(address, command, CType(data.Clone(), Byte()))
        End Function

        Public Function readByte(ByVal address As Byte, ByVal command As Byte, ByRef data As Byte) As Status
            Dim bytes() As Byte = answer(address, command, 1)
            If bytes Is Nothing Then Return Status.Failed
            data = bytes(0)
            Return Status.Success
        End Function

        Public Function readWord(ByVal address As Byte, ByVal command As Byte, ByRef first As Byte, ByRef second As Byte) As Status
            Dim bytes() As Byte = answer(address, command, 2)
            If bytes Is Nothing Then Return Status.Failed
            first = bytes(0)
            second = bytes(1)
            Return Status.Success
        End Function

        Public Function readBlock(ByVal address As Byte, ByVal command As Byte, ByRef count As Integer, ByRef data() As Byte, ByVal withPec As Boolean) As Status
            Dim bytes() As Byte = answer(address, command, 1)
            If bytes Is Nothing Then Return Status.Failed
            count = bytes.Length
            Array.Copy(bytes, data, count)
            Return Status.Success
        End Function

        ' The device has no process of its own: the written block is taken and the command's bytes
        ' are read back.
        Public Function blockWriteBlockReadProcessCall(ByVal address As Byte, ByVal command As Byte, ByVal writeCount As Integer, ByVal writeData() As Byte, ByRef readCount As Integer, ByRef readData() As Byte) As Status
            Return readBlock(address, command, readCount, readData, False)
        End Function

        Public Function pecEnabled() As Boolean
            Return pec
        End Function

        Public Function setPecEnabled(ByVal enabled As Boolean) As Boolean
            pec = enabled
            Return True
        End Function

        Public Function getWriteProtect(ByRef level As LogicLevel) As Status
            level = writeProtect
            Return Status.Success
        End Function

        Public Function setWriteProtect(ByVal level As LogicLevel) As Status
            writeProtect = If(level = LogicLevel.Low, LogicLevel.Low, LogicLevel.High)
            Return Status.Success
        End Function

        Public Function getAlertLogicLevel(ByRef level As LogicLevel) As Boolean
            level = alertLevel
            Return True
        End Function

        ' Five CONTROL lines, PS1 in bit 0.
        Public Function getControl(ByVal mask As Short, ByRef value As Byte) As Boolean
            value = CByte(controlLines And mask And &H1F)
            Return True
        End Function

        Public Function setControl(ByVal mask As Short, ByVal value As Short) As Status
            controlLines = ((controlLines And Not mask) Or (value And mask)) And &H1F
            Return Status.Success
        End Function

    End Class
End Namespace
