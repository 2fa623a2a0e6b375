''' <summary>
''' Holds the program's shared state as public module fields: connection details, the latest drive
''' readings, stream buffers for each reading, the drive's gain and setup parameters, and status
''' flags. Any code can read or write these fields, with no locking and no required order. Two
''' helpers convert between a string of binary digits and a number.
''' </summary>
Module GlobalVars

    ''' <summary>
    ''' App.FreshVariables resets every public field here and reruns this module's initializer, so
    ''' each start sees a new comm and StartupFinished as False.
    ''' </summary>
    Public comm As New CommManager()
    Public X As Long, Y As Long, fnum As Long, Z As Long, a As Long
    Public GraphOffset As ULong

    Public PortsList As String, tempstring As String, Got As String, CoMin As String, sTrIn As String, StrFinal As String
    Public PageSize As Integer
    Public ConStat As Boolean, CommPort As String, CommPortsList() As String, TryCOmPort As String, ErrorCon As Boolean, ProgramFurthur As Boolean, SerialPortsAvailable As String
    Public LineCount As Double
    Public WriteFlag As Boolean
    Public PosError As Integer
    Public CurrentPosition As Integer
    Public Speed As Integer
    Public Encoder As Integer
    Public Current As Integer
    Public EncoderCounts As Integer
    Public ErrorGraphMultiplier As Integer
    ''' <summary>
    ''' Each stream array has indices 0 through 1000, which makes 1001 entries.
    ''' </summary>
    Public StreamPosError(1000) As Integer
    Public StreamCurrentPosition(1000) As Integer
    Public StreamSpeed(1000) As Integer
    Public StreamCurrent(1000) As Integer
    Public StreamEncoderCounts(1000) As Integer
    Public StreamEncoder(1000) As Integer
    Public StreamDataCount As Integer

    Public PosErrorMul As Integer
    Public CurrentPositionMul As Integer
    Public SpeedMul As Integer
    Public EncoderMul As Integer
    Public CurrentMul As Integer
    Public EncoderCountsMul As Integer
    Public StreamAvoidCounts As Integer
    Public OEM_Variant As String
    Public Current_Slave_ID As Byte
    Public RefreshDelay As Integer
    Public MotionStatus As Byte
    Public PreviousMotionStatus As Byte
    Public SearchSlaveFlag As Boolean
    Public PP_Gain As Short
    Public PFF_Gain As Short
    Public PD_Gain As Short
    Public PV_Gain As Short
    Public IV_Gain As Short
    Public DV_Gain As Short
    Public C_Limit As Short
    Public CP_Gain As Short
    Public CI_Gain As Short
    Public C_Trigger As Short
    Public Flt_Time_Cnst As Short
    Public PFA_Gain_n_I_Mul As Short
    Public Slave_Addr_Read As Byte
    Public ENC_PPR As Short
    Public M_Poles As Byte
    Public MsgOkTimeout As Boolean
    Public LastComPort As Byte
    Public LastSlaveId As Byte
    Public HeartBeatCount As Int16
    Public ErrorState As Boolean
    ''' <summary>
    ''' App.Form waits for this to become True before it returns the window.
    ''' </summary>
    Public StartupFinished As Boolean = False
    Public SettingsFile As String
    Public DoMotionAbsoluteFlag As Boolean
    Public FormCLosingFlag As Boolean
    Public SendOk(200) As Boolean
    Public ResultError(200) As Boolean

    Public Function GetBinDecNum(ByVal Bin As String)


        Dim xLenOfBin As Integer, xDecimal As Long
        Dim xPosBin As Integer, xI As Integer

        xDecimal = 0
        xLenOfBin = Len(Bin)
        'Convert Binary To Integer
        xPosBin = 0
        ' Walks from the last character to the first, so xI gives each bit's weight: "101" adds
        ' 2^0, skips 2^1 and adds 2^2, which gives 5.
        For xI = 1 To xLenOfBin
            xPosBin = CInt(Val(Mid$(Bin, xLenOfBin, 1)))
            xLenOfBin = xLenOfBin - 1
            ' Any digit other than 0 counts as a set bit, a non-digit reads as 0 through Val, and
            ' an empty string returns 0.
            If xPosBin <> "0" Then
                xDecimal = xDecimal + (2 ^ (xI - 1))
            End If
        Next xI

        GetBinDecNum = xDecimal
    End Function

    Public Function GetDecBinStr(ByVal xDecimal As Double) As String

        Dim xDecStr As Long, xBin As Integer
        Dim xObtainBin As String


        'Convert Decimal To Binary
        xBin = xDecimal Mod 2
        xDecStr = xDecimal \ 2
        ' Bits are appended lowest first and the string is reversed at the end: 6 gives "0", then
        ' "1", then a final "1", and "011" becomes "110".
        xObtainBin = ""

        Do While xDecStr > 0
            xObtainBin = xObtainBin & xBin
            xDecimal = xDecStr
            xBin = xDecimal Mod 2
            xDecStr = xDecimal \ 2
        Loop

        ' Adds the top bit left after the loop; for 0 nothing is added, so the next step returns
        ' "0".
        If xBin > 0 Then xObtainBin = xObtainBin & xBin
        If xObtainBin = "" Then xObtainBin = "0"
        GetDecBinStr = StrReverse(xObtainBin)
    End Function

End Module
