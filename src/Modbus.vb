''' <summary>
''' The request handles, the drive's registers, and the calls that frmMain makes with no object
''' in front; each call acts on the Modbus control of the running form.
''' </summary>
Module Modbus
    Public Const HoldingReadAllGroup As Byte = 1 ' parameter registers 0-14, read once
    Public Const HoldingReadGroup As Byte = 2 ' status block, polled
    Public Const WriteHoldingSingleGroup As Byte = 5 ' single writes of motion registers
    Public Const DigitalGroup As Byte = 10 ' coil write

    Public Const Start_position As Integer = &H2000 ' start of the 13-register status block
    Public Const Motion_Speed As Integer = &H2000
    Public Const Motion_Acceleration As Integer = &H2001
    Public Const Start_Stop As Integer = &H2004 ' 2 stop, 3 E-stop, 4 reset, 5 auto-tune
    Public Const Motion_Speed_feedback As Integer = &H2009

    Public Function IsConnected() As Boolean
        Return frmMain.Modbus.IsConnected()
    End Function

    Public Function ReadHoldingRegisters(handle As Integer, slave As Integer, address As Integer, count As Integer, rate As Integer) As Boolean
        Return frmMain.Modbus.ReadHoldingRegisters(handle, slave, address, count, rate)
    End Function

    Public Function PresetSingleRegister(handle As Integer, slave As Integer, address As Integer, rate As Integer) As Boolean
        Return frmMain.Modbus.PresetSingleRegister(handle, slave, address, rate)
    End Function

    Public Function ForceSingleCoil(handle As Integer, slave As Integer, address As Integer, rate As Integer) As Boolean
        Return frmMain.Modbus.ForceSingleCoil(handle, slave, address, rate)
    End Function

    Public Sub UpdateEnable(handle As Integer)
        frmMain.Modbus.UpdateEnable(handle)
    End Sub

    Public Sub UpdateDisable(handle As Integer)
        frmMain.Modbus.UpdateDisable(handle)
    End Sub

    Public Sub UpdateOnce(handle As Integer)
        frmMain.Modbus.UpdateOnce(handle)
    End Sub
End Module
