' Stand-in for the hybrid servo drives on the Modbus line, since no drive is attached here: a
' Modbus RTU slave on its standard input and output, which socat links to a pseudo-terminal, as in
'   socat pty,link=COM1,raw,echo=0 EXEC:"mono ServoDrive.exe 1 2"
' Its command line lists the slave addresses of the drives it plays (default 1), each with its own
' registers. It answers functions 3, 5 and 6 addressed to one of them, with an exception reply for
' another function or a register outside the map, and nothing at all to another address or a bad
' CRC. Every answer is worked out from the registers and the clock. The register map is the one
' the program reads and writes: parameters at 0-14, status from &H2000.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

Module ServoDrive

    Private ReadOnly Clock As Stopwatch = Stopwatch.StartNew()

    Sub Main(args As String())
        Dim drives As New Dictionary(Of Byte, Drive)
        For Each argument As String In If(args.Length = 0, {"1"}, args)
            drives(CByte(argument)) = New Drive(CByte(argument))
        Next

        Dim output As Stream = Console.OpenStandardOutput()
        Dim chunks As New BlockingCollection(Of Byte())
        Dim reader As New Thread(Sub() Receive(Console.OpenStandardInput(), chunks)) With {.IsBackground = True}
        reader.Start()

        ' A frame ends with a pause on the line.
        Dim chunk As Byte() = Nothing
        While chunks.TryTake(chunk, Timeout.Infinite)
            Dim frame As New List(Of Byte)(chunk)
            While chunks.TryTake(chunk, 5)
                frame.AddRange(chunk)
            End While
            Dim request As Byte() = frame.ToArray()
            Dim drive As Drive = Nothing
            If request.Length < 4 OrElse Not drives.TryGetValue(request(0), drive) Then Continue While
            If Not WithCrc(request.Take(request.Length - 2).ToArray()).SequenceEqual(request) Then Continue While

            Dim reply As Byte() = drive.Answer(request)
            output.Write(reply, 0, reply.Length)
            output.Flush()
            ' The drive takes a new address only after it has answered at the old one.
            If drive.Address <> request(0) Then
                drives.Remove(request(0))
                drives(drive.Address) = drive
            End If
        End While
    End Sub

    Private Sub Receive(input As Stream, chunks As BlockingCollection(Of Byte()))
        Dim buffer(255) As Byte
        Dim count As Integer = input.Read(buffer, 0, buffer.Length)
        While count > 0
            chunks.Add(buffer.Take(count).ToArray())
            count = input.Read(buffer, 0, buffer.Length)
        End While
        chunks.CompleteAdding()
    End Sub

    Friend Function Now() As Double
        Return Clock.Elapsed.TotalSeconds
    End Function

End Module

''' <summary>
''' One drive: its parameters, and a motor whose position is carried forward from the time that
''' has passed whenever a request comes.
''' </summary>
Class Drive
    ' PP_GAIN, PFF_GAIN, PD_GAIN, PV_GAIN, IV_GAIN, DV_GAIN, C_LIMIT, CP_GAIN, CI_GAIN, C_TRIGGER,
    ' FLT_TIME_CNST, PFA_GAIN (low byte 5) with I_MUL (high byte 2), SLAVE_ADDR, ENC_PPR, M_POLES.
    Private Shared ReadOnly Defaults As Integer() = {30, 5, 20, 40, 10, 2, 1200, 60, 25, 500, 8, &H205, 1, 4000, 50}

    Private Const Running As Integer = 1, Stopping As Integer = 2, EStopped As Integer = 3, Idle As Integer = 4, Tuning As Integer = 5
    Private Const Fault As Integer = 4

    Private ReadOnly Parameters(14) As Integer
    Private Setpoint As Integer = 71 ' RPM \ 14
    Private Acceleration As Integer = 200
    Private TargetLow, TargetHigh As Integer
    Private Status As Integer = Idle
    Private StatusEnds As Double
    Private DriveError As Integer
    Private Position, Goal, Moved As Double

    Public Sub New(address As Byte)
        Defaults.CopyTo(Parameters, 0)
        Parameters(12) = address
        Moved = Now()
    End Sub

    Public ReadOnly Property Address As Byte
        Get
            Return CByte(Parameters(12))
        End Get
    End Property

    Private ReadOnly Property Rpm As Integer
        Get
            Return Setpoint * 14
        End Get
    End Property

    ''' <summary>
    ''' The reply to a request whose address and CRC are good.
    ''' </summary>
    Public Function Answer(request As Byte()) As Byte()
        Advance()
        Dim register As Integer = request(2) * 256 + request(3)
        Dim value As Integer = request(4) * 256 + request(5)
        Select Case request(1)
            Case 3
                Dim data As New List(Of Byte) From {request(0), 3, CByte(2 * value And &HFF)}
                For index As Integer = register To register + value - 1
                    Dim word As Integer? = Read(index)
                    If word Is Nothing Then Return Refusal(request, 2)
                    data.Add(CByte(word.Value >> 8))
                    data.Add(CByte(word.Value And &HFF))
                Next
                Return WithCrc(data.ToArray())
            Case 5
                If register <> 0 Then Return Refusal(request, 2)
                ' Coil 0 puts the drive back to its defaults, at address 1.
                Defaults.CopyTo(Parameters, 0)
                Return request
            Case 6
                If Not Write(register, value) Then Return Refusal(request, 2)
                Return request
            Case Else
                Return Refusal(request, 1)
        End Select
    End Function

    Private Shared Function Refusal(request As Byte(), code As Byte) As Byte()
        Return WithCrc({request(0), CByte(request(1) Or &H80), code})
    End Function

    Private Function Read(register As Integer) As Integer?
        If register >= 0 AndAlso register <= 14 Then Return Parameters(register)
        Dim moving As Boolean = Status = Running
        Dim left As Double = Goal - Position
        Select Case register
            Case &H2000 : Return Setpoint
            Case &H2001 : Return Acceleration
            Case &H2002 : Return TargetLow
            Case &H2003 : Return TargetHigh
            Case &H2004 : Return Status
            Case &H2005 : Return If(moving, CInt(Math.Sign(left) * Math.Min(Math.Abs(left), CountsPerSecond() / 100)) And &HFFFF, 0)
            Case &H2006 : Return CInt(Position) And &HFFFF
            Case &H2007 : Return (CInt(Position) >> 16) And &HFFFF
            Case &H2008 : Return If(Parameters(13) > 0, ((CInt(Position) Mod Parameters(13)) + Parameters(13)) Mod Parameters(13), 0)
            Case &H2009 : Return If(moving, CInt(Rpm / 28.6), 0)
            Case &H200A : Return If(moving, Parameters(6) \ 2, 0)
            Case &H200B : Return 0
            Case &H200C : Return DriveError
            Case Else : Return Nothing
        End Select
    End Function

    Private Function Write(register As Integer, value As Integer) As Boolean
        If register >= 0 AndAlso register <= 14 Then
            Parameters(register) = value
            Return True
        End If
        Select Case register
            Case &H2000 : Setpoint = value
            Case &H2001 : Acceleration = value
            Case &H2002 : TargetLow = value
            Case &H2003 : TargetHigh = value
            Case &H2004 : Command(value)
            Case &H2005 To &H200C ' measured by the drive: a write changes nothing
            Case Else : Return False
        End Select
        Return True
    End Function

    Private Sub Command(value As Integer)
        Select Case value
            Case Stopping, EStopped, Idle, Tuning
                Goal = Position
                Status = value
                StatusEnds = Now() + If(value = Tuning, 2, 0.5)
                If value = Idle Then DriveError = 0
            Case 0, 6
                If Status <> Idle Then Return
                If Parameters(6) = 0 Then
                    DriveError = Fault
                    Return
                End If
                Dim target As Integer = (TargetHigh << 16) Or TargetLow
                Goal = If(value = 0, Position + target, target)
                Status = Running
            Case 7
                If Status = Idle Then Position = 0
        End Select
    End Sub

    Private Function CountsPerSecond() As Double
        Return Rpm * Parameters(13) / 60
    End Function

    ''' <summary>
    ''' Carries the motor forward to now: a move runs at its speed until it reaches its goal, and a
    ''' stop or an auto-tune ends after its time.
    ''' </summary>
    Private Sub Advance()
        Dim time As Double = Now()
        If Status = Running Then
            Dim stepSize As Double = CountsPerSecond() * (time - Moved)
            If Math.Abs(Goal - Position) <= stepSize Then
                Position = Goal
                Status = Idle
            Else
                Position += Math.Sign(Goal - Position) * stepSize
            End If
        ElseIf (Status = Stopping OrElse Status = Tuning) AndAlso time >= StatusEnds Then
            Status = Idle
        End If
        Moved = time
    End Sub

End Class
