' The Modbus CRC-16 of an RTU frame, for the Modbus master stand-in here and the drive stand-in,
' whose project compiles this file too.
Friend Module ModbusCrc

    ''' <summary>
    ''' The frame followed by its Modbus CRC-16, low byte first.
    ''' </summary>
    Friend Function WithCrc(frame As Byte()) As Byte()
        Dim crc As Integer = &HFFFF
        For Each octet As Byte In frame
            crc = crc Xor octet
            For bit As Integer = 1 To 8
                crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Return frame.Concat({CByte(crc And &HFF), CByte(crc >> 8)}).ToArray()
    End Function

End Module
