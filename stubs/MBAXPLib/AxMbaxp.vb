' Stand-in for the Modbus ActiveX control (MBAXPLib) and its Windows Forms wrapper (AxMBAXPLib),
' which need COM and Windows: a small Modbus RTU master with only the members that the program
' uses. OpenConnection opens the file COM<n> in the working directory as a stream, because Mono's
' SerialPort can't open a pseudo-terminal; the start command and the tests link that name to the
' drive stand-in with socat. Under Mono the form's port list holds /dev names, from which it reads
' no port number, so Connection keeps its default, cnCOM1. BaudRate is kept and not applied: a
' pseudo-terminal has no baud rate. Waiting for a reply uses poll() from libc, so this runs on
' Linux, as Mono does here.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace MBAXPLib

    Public Enum enumConnection
        cnCOM1 = 1
        cnCOM2 = 2
        cnCOM3 = 3
        cnCOM4 = 4
        cnCOM5 = 5
        cnCOM6 = 6
        cnCOM7 = 7
        cnCOM8 = 8
        cnCOM9 = 9
        cnCOM10 = 10
        cnCOM11 = 11
        cnCOM12 = 12
        cnCOM13 = 13
        cnCOM14 = 14
        cnCOM15 = 15
        cnCOM16 = 16
        cnCOM17 = 17
        cnCOM18 = 18
        cnCOM19 = 19
        cnCOM20 = 20
        cnCOM21 = 21
        cnCOM22 = 22
        cnCOM23 = 23
        cnCOM24 = 24
        cnCOM25 = 25
        cnCOM26 = 26
        cnCOM27 = 27
        cnCOM28 = 28
        cnCOM29 = 29
        cnCOM30 = 30
        cnCOM31 = 31
        cnCOM32 = 32
    End Enum

End Namespace

Namespace AxMBAXPLib

    Public Class _DMbaxpEvents_ResultOkEvent
        Public handle As Short

        Public Sub New(handle As Short)
            Me.handle = handle
        End Sub
    End Class

    Public Class _DMbaxpEvents_ResultErrorEvent
        Public handle As Short

        Public Sub New(handle As Short)
            Me.handle = handle
        End Sub
    End Class

    ''' <summary>
    ''' Requests live in numbered handles. A worker thread sends them one at a time, a handle's
    ''' next only after the form has had its result, and raises ResultOk or ResultError for each
    ''' on the thread of the window that holds the control.
    ''' </summary>
    Public Class AxMbaxp
        Inherits Control
        Implements ISupportInitialize

        Private Class Request
            Public Slave As Byte
            Public FunctionCode As Byte
            Public Address As Integer
            Public Count As Integer
            Public Rate As Integer
            Public Enabled As Boolean ' sent every Rate ms
            Public Once As Boolean ' sent at the next turn, before the polled ones
            Public Busy As Boolean ' sent, and its result not yet handed to the form
            Public Due As Long
            Public Version As Integer ' counts the times it was set up
            Public ReadOnly Registers(124) As Short
            Public ReadOnly Coils(124) As Boolean
        End Class

        Private Const PortNotOpened As Integer = 1

        Private ReadOnly Requests As New Dictionary(Of Integer, Request)
        Private ReadOnly Clock As Stopwatch = Stopwatch.StartNew()
        Private Port As FileStream
        Private Worker As Thread
        Private Closing As Boolean
        Private LastError As Integer

        Public Event ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent)
        Public Event ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent)

        Public Property OcxState As AxHost.State
        Public Property Connection As MBAXPLib.enumConnection = MBAXPLib.enumConnection.cnCOM1
        Public Property BaudRate As Integer
        ''' <summary>
        ''' How long a reply may take, in ms, before the request ends in ResultError.
        ''' </summary>
        Public Property Timeout As Integer = 1000

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub OpenConnection()
            If Port IsNot Nothing Then Return
            Try
                Port = New FileStream("COM" & CInt(Connection), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                LastError = PortNotOpened
                Return
            End Try
            LastError = 0
            Closing = False
            Worker = New Thread(AddressOf Run) With {.IsBackground = True}
            Worker.Start()
        End Sub

        Public Sub CloseConnection()
            If Port Is Nothing Then Return
            Closing = True
            Worker.Join()
            Port.Dispose()
            Port = Nothing
            SyncLock Requests
                For Each request As Request In Requests.Values
                    request.Once = False
                    request.Busy = False
                Next
            End SyncLock
        End Sub

        Public Function IsConnected() As Boolean
            Return Port IsNot Nothing
        End Function

        Public Function GetLastError() As Integer
            Return LastError
        End Function

        Public Function ReadHoldingRegisters(handle As Integer, slave As Integer, address As Integer, count As Integer, rate As Integer) As Boolean
            Return Define(handle, slave, 3, address, count, rate)
        End Function

        ''' <summary>
        ''' The value written is Register(handle, 0) at the time the request is sent.
        ''' </summary>
        Public Function PresetSingleRegister(handle As Integer, slave As Integer, address As Integer, rate As Integer) As Boolean
            Return Define(handle, slave, 6, address, 1, rate)
        End Function

        ''' <summary>
        ''' The value written is Coil(handle, 0) at the time the request is sent.
        ''' </summary>
        Public Function ForceSingleCoil(handle As Integer, slave As Integer, address As Integer, rate As Integer) As Boolean
            Return Define(handle, slave, 5, address, 1, rate)
        End Function

        ''' <summary>
        ''' A register of the handle: what a read brought, or what a write sends. It holds the
        ''' register's 16 bits, so 65535 reads as -1.
        ''' </summary>
        Public Property Register(handle As Integer, index As Integer) As Short
            Get
                SyncLock Requests
                    Return Slot(handle).Registers(index)
                End SyncLock
            End Get
            Set(value As Short)
                SyncLock Requests
                    Slot(handle).Registers(index) = value
                End SyncLock
            End Set
        End Property

        Public Property Coil(handle As Integer, index As Integer) As Boolean
            Get
                SyncLock Requests
                    Return Slot(handle).Coils(index)
                End SyncLock
            End Get
            Set(value As Boolean)
                SyncLock Requests
                    Slot(handle).Coils(index) = value
                End SyncLock
            End Set
        End Property

        Public Sub UpdateEnable(handle As Integer)
            SyncLock Requests
                Slot(handle).Enabled = True
                Slot(handle).Due = 0
            End SyncLock
        End Sub

        Public Sub UpdateDisable(handle As Integer)
            SyncLock Requests
                Slot(handle).Enabled = False
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sends the request once; with no connection there is nothing to send it on.
        ''' </summary>
        Public Sub UpdateOnce(handle As Integer)
            SyncLock Requests
                If Port IsNot Nothing Then Slot(handle).Once = True
            End SyncLock
        End Sub

        Private Function Define(handle As Integer, slave As Integer, functionCode As Byte, address As Integer, count As Integer, rate As Integer) As Boolean
            SyncLock Requests
                Dim request As Request = Slot(handle)
                request.Slave = CByte(slave)
                request.FunctionCode = functionCode
                request.Address = address
                request.Count = count
                request.Rate = rate
                request.Version += 1
            End SyncLock
            Return True
        End Function

        ''' <summary>
        ''' The handle's request, made empty on first use. Callers hold the lock on Requests.
        ''' </summary>
        Private Function Slot(handle As Integer) As Request
            Dim request As Request = Nothing
            If Not Requests.TryGetValue(handle, request) Then
                request = New Request()
                Requests.Add(handle, request)
            End If
            Return request
        End Function

        Private Sub Run()
            Dim line As FileStream = Port
            Do Until Closing
                Dim handle, version As Integer, request As Request = Nothing, frame As Byte() = Nothing
                SyncLock Requests
                    For Each entry In Requests
                        Dim candidate As Request = entry.Value
                        If candidate.Busy OrElse candidate.FunctionCode = 0 Then Continue For
                        If candidate.Once Then
                            handle = entry.Key
                            request = candidate
                            Exit For
                        End If
                        If candidate.Enabled AndAlso candidate.Due <= Clock.ElapsedMilliseconds AndAlso
                           (request Is Nothing OrElse candidate.Due < request.Due) Then
                            handle = entry.Key
                            request = candidate
                        End If
                    Next
                    If request IsNot Nothing Then
                        If request.Once Then request.Once = False Else request.Due = Clock.ElapsedMilliseconds + request.Rate
                        request.Busy = True
                        version = request.Version
                        frame = RequestFrame(request)
                    End If
                End SyncLock
                If request Is Nothing Then
                    Thread.Sleep(1)
                Else
                    Dim reply As Byte() = Transact(line, frame)
                    BeginInvoke(New Action(Sub() Deliver(handle, request, version, reply)))
                End If
            Loop
        End Sub

        Private Shared Function RequestFrame(request As Request) As Byte()
            Dim value As Integer = request.Count
            If request.FunctionCode = 6 Then value = request.Registers(0) And &HFFFF
            If request.FunctionCode = 5 Then value = If(request.Coils(0), &HFF00, 0)
            Return WithCrc({request.Slave, request.FunctionCode, CByte(request.Address >> 8 And &HFF), CByte(request.Address And &HFF),
                            CByte(value >> 8), CByte(value And &HFF)})
        End Function

        ''' <summary>
        ''' Sends the frame and returns the reply, or Nothing when none came within Timeout, its CRC
        ''' is wrong, it is an exception reply or it does not answer this request.
        ''' </summary>
        Private Function Transact(line As FileStream, frame As Byte()) As Byte()
            Dim chunk(255) As Byte
            ' Bytes left over from an earlier reply would be taken for this one's.
            While Ready(line, 0)
                line.Read(chunk, 0, chunk.Length)
            End While
            line.Write(frame, 0, frame.Length)
            line.Flush()

            Dim reply As New List(Of Byte)
            Dim deadline As Long = Clock.ElapsedMilliseconds + Timeout
            Do While reply.Count < ReplyLength(reply)
                Dim left As Long = deadline - Clock.ElapsedMilliseconds
                If left <= 0 OrElse Closing Then Return Nothing
                If Ready(line, CInt(Math.Min(left, 50))) Then
                    Dim count As Integer = line.Read(chunk, 0, chunk.Length)
                    reply.AddRange(chunk.Take(count))
                End If
            Loop

            Dim answer As Byte() = reply.Take(ReplyLength(reply)).ToArray()
            If answer(0) <> frame(0) OrElse answer(1) <> frame(1) Then Return Nothing
            If Not WithCrc(answer.Take(answer.Length - 2).ToArray()).SequenceEqual(answer) Then Return Nothing
            If frame(1) = 3 AndAlso answer(2) <> 2 * (frame(4) * 256 + frame(5)) Then Return Nothing
            Return answer
        End Function

        ''' <summary>
        ''' How long the reply is, as far as its first bytes tell: an exception reply has its code
        ''' and the CRC after the function, a read its byte count, data and CRC, and a write echoes
        ''' its 8-byte request.
        ''' </summary>
        Private Shared Function ReplyLength(reply As List(Of Byte)) As Integer
            If reply.Count < 2 Then Return 2
            If (reply(1) And &H80) <> 0 Then Return 5
            If reply(1) <> 3 Then Return 8
            If reply.Count < 3 Then Return 3
            Return 5 + reply(2)
        End Function

        ''' <summary>
        ''' Hands the form the result of a request that was sent as the given version of it. A reply
        ''' to a version that has since been set up anew no longer answers the handle's request,
        ''' and counts as an error.
        ''' </summary>
        Private Sub Deliver(handle As Integer, request As Request, version As Integer, reply As Byte())
            Try
                If reply Is Nothing OrElse version <> request.Version Then
                    RaiseEvent ResultError(Me, New _DMbaxpEvents_ResultErrorEvent(CShort(handle)))
                    Return
                End If
                If reply(1) = 3 Then
                    SyncLock Requests
                        For index As Integer = 0 To reply(2) \ 2 - 1
                            request.Registers(index) = BitConverter.ToInt16({reply(4 + 2 * index), reply(3 + 2 * index)}, 0)
                        Next
                    End SyncLock
                End If
                RaiseEvent ResultOk(Me, New _DMbaxpEvents_ResultOkEvent(CShort(handle)))
            Finally
                SyncLock Requests
                    request.Busy = False
                End SyncLock
            End Try
        End Sub

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public Descriptor As Integer
            Public Events As Short
            Public Returned As Short
        End Structure

        <DllImport("libc")>
        Private Shared Function poll(<[In], Out> descriptors As PollFd(), count As UIntPtr, wait As Integer) As Integer
        End Function

        ''' <summary>
        ''' Whether the line has bytes to read within wait ms.
        ''' </summary>
        Private Shared Function Ready(line As FileStream, wait As Integer) As Boolean
            Const PollIn As Short = 1
            Dim descriptors = {New PollFd With {.Descriptor = CInt(line.SafeFileHandle.DangerousGetHandle()), .Events = PollIn}}
            Return poll(descriptors, New UIntPtr(1), wait) > 0
        End Function

    End Class

End Namespace
