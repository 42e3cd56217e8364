' Stand-in for the servo valve actuator drive, which is a device and not here. It acts as one unit
' on the serial line, reading the program's frames on standard input and answering on standard
' output; stubs/start-drive.sh joins those to a pseudo-terminal with socat. What it answers is read
' from the program's code (shared drive-protocol.md). Every answer is computed from what it holds.
' Arguments: firmware S or R, line 232 or 485, unit ID in hex, version digit.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Text
Imports System.Threading

Module DriveStub

    ' Each character stands for one byte of the line.
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    ' LVDT readings at the actuator's two ends of travel, and where it rests at power-up.
    Private Const FullRetract As Integer = &H258
    Private Const FullExtend As Integer = &HDAC

    Private mblnRS232 As Boolean
    Private mblnVersionS As Boolean
    Private mintID As Integer
    Private mstrVersion As String

    ' Firmware S: holding registers, and the state the monitor words come from.
    Private ReadOnly Registers(255) As Integer
    Private mintPosition As Integer = FullRetract
    Private mintRefused As Integer

    ' Firmware R: each parameter's data as the unit hands it back.
    Private ReadOnly Parameters As New Dictionary(Of String, String)

    Sub Main(ByVal args() As String)
        mblnVersionS = args(0).ToUpper() = "S"
        mblnRS232 = args(1) = "232"
        mintID = Convert.ToInt32(args(2), 16)
        mstrVersion = args(3)
        If mblnVersionS Then LoadRegisters() Else LoadParameters()

        Dim stmIn As Stream = Console.OpenStandardInput()
        Dim stmOut As Stream = Console.OpenStandardOutput()
        Dim colChunks As New BlockingCollection(Of Byte())
        Dim thdReader As New Thread(
            Sub()
                Dim bytBuffer(1023) As Byte
                Dim intCount As Integer = stmIn.Read(bytBuffer, 0, bytBuffer.Length)
                Do While intCount > 0
                    Dim bytChunk(intCount - 1) As Byte
                    Array.Copy(bytBuffer, bytChunk, intCount)
                    colChunks.Add(bytChunk)
                    intCount = stmIn.Read(bytBuffer, 0, bytBuffer.Length)
                Loop
                colChunks.CompleteAdding()
            End Sub)
        thdReader.IsBackground = True
        thdReader.Start()
        Console.Error.WriteLine("Drive ready: firmware " & args(0) & ", RS" & args(1) & ", unit ID " & args(2) & ".")

        ' A frame ends where the line goes quiet, or as soon as a binary frame has its full length.
        Dim bytChunk0() As Byte = Nothing
        Do While colChunks.TryTake(bytChunk0, Timeout.Infinite)
            Dim lstFrame As New List(Of Byte)(bytChunk0)
            Dim bytMore() As Byte = Nothing
            Do While Not FrameComplete(lstFrame) AndAlso colChunks.TryTake(bytMore, 20)
                lstFrame.AddRange(bytMore)
            Loop
            Dim strFrame As String = Latin1.GetString(lstFrame.ToArray())
            Dim strAnswer As String = If(mblnVersionS, AnswerS(strFrame), AnswerR(strFrame))
            If strAnswer Is Nothing Then mintRefused += 1 : strAnswer = ""
            If mblnRS232 Then strAnswer = strFrame & strAnswer
            Dim bytAnswer() As Byte = Latin1.GetBytes(strAnswer)
            stmOut.Write(bytAnswer, 0, bytAnswer.Length)
            stmOut.Flush()
        Loop
    End Sub

    Private Function FrameComplete(ByVal lstFrame As List(Of Byte)) As Boolean
        If lstFrame.Count < 8 Then Return False
        Select Case lstFrame(1)
            Case 3, 4
                Return lstFrame.Count >= 8
            Case &H10
                Return lstFrame.Count >= 9 + lstFrame(6)
        End Select
        Return False
    End Function

#Region "Firmware S"

    ''' <summary>
    ''' The settings as Options > Restore default values downloads them.
    ''' </summary>
    Private Sub LoadRegisters()
        Dim intDefaults() As Integer = {80, 30, 0, 1024, 0, &H7FF, &HFFFF, 0, 333, &H321, 8, 3, 1024, 0,
            123, 205, 2, 205, 227, 1024, 36, 0, 4095, 819, 10, 2047, 4095, &H4444, &H4444, 0, 0, 6, 0,
            200, 3, 819, 3276}
        intDefaults.CopyTo(Registers, 0)
        Dim datNow As Date = Date.Now
        Registers(48) = CInt(datNow.DayOfWeek) * 256 + datNow.Day
        Registers(49) = datNow.Month
        Registers(50) = datNow.Year
        Registers(51) = datNow.Hour * 256 + datNow.Minute
        Registers(62) = mintID
        Registers(63) = AscW(mstrVersion) * 256 + AscW("S"c)
    End Sub

    Private Function AnswerS(ByVal strFrame As String) As String
        If strFrame.Length < 8 Then Return Nothing
        Dim intAddress As Integer = AscW(strFrame(0))
        If intAddress <> mintID AndAlso intAddress <> &H99 Then Return Nothing
        Dim strBody As String = strFrame.Substring(0, strFrame.Length - 2)
        If Crc(strBody) <> strFrame.Substring(strFrame.Length - 2) Then Return Nothing
        Dim intStart As Integer = Word(strFrame, 2)
        Dim intCount As Integer = Word(strFrame, 4)
        Dim strAnswer As String = strFrame.Substring(0, 2)

        Select Case AscW(strFrame(1))
            Case 3
                If strFrame.Length <> 8 OrElse intStart + intCount > 256 Then Return Nothing
                strAnswer &= ChrW(intCount * 2)
                For intReg As Integer = intStart To intStart + intCount - 1
                    strAnswer &= Bytes(Registers(intReg))
                Next
            Case 4
                If strFrame.Length <> 8 OrElse intStart <> 0 OrElse intCount <> 12 Then Return Nothing
                strAnswer &= ChrW(24) & MonitorWords()
            Case &H10
                If strFrame.Length <> 9 + intCount * 2 OrElse intStart + intCount > 256 Then Return Nothing
                For intIndex As Integer = 0 To intCount - 1
                    Registers(intStart + intIndex) = Word(strFrame, 7 + intIndex * 2)
                Next
                Select Case intStart
                    Case &H80
                        Command(strFrame.Substring(7, 2))
                    Case 62
                        mintID = Registers(62) And &HFF
                End Select
                strAnswer = strFrame.Substring(0, 6)
            Case Else
                Return Nothing
        End Select
        Return strAnswer & Crc(strAnswer)
    End Function

    ''' <summary>
    ''' The command word: "RE" and "RR" move to the end of travel and store the LVDT reading there.
    ''' </summary>
    Private Sub Command(ByVal strCommand As String)
        Select Case strCommand
            Case "RE"
                mintPosition = FullExtend
                Registers(36) = mintPosition
            Case "RR"
                mintPosition = FullRetract
                Registers(35) = mintPosition
        End Select
    End Sub

    ''' <summary>
    ''' Each poll moves the actuator an eighth of the way to the reference position (or the
    ''' retract position while no reference is set), drawing current while it moves.
    ''' </summary>
    Private Function MonitorWords() As String
        Dim intTarget As Integer = If(Registers(29) <> 0, Registers(29), Registers(35))
        Dim intStep As Integer = (intTarget - mintPosition) \ 8
        If intStep = 0 Then intStep = Math.Sign(intTarget - mintPosition)
        mintPosition += intStep
        Dim intOffset As Integer = If(Registers(4) > &H7FFF, Registers(4) - &H10000, Registers(4))
        Dim intCurrent As Integer = 2048 + Math.Max(-2000, Math.Min(2000, intStep * 16))
        Dim intWords() As Integer = {mintPosition, 2048 + intOffset, intTarget, 250 + Math.Abs(intStep),
            intCurrent, mintPosition, (mintPosition - Registers(35)) And &HFFFF, 0, 0,
            Registers(27), Math.Min(mintRefused, 255) * 256, mintPosition}
        Dim strWords As String = ""
        For Each intWord As Integer In intWords
            strWords &= Bytes(intWord)
        Next
        Return strWords
    End Function

    Private Function Word(ByVal strFrame As String, ByVal intAt As Integer) As Integer
        Return AscW(strFrame(intAt)) * 256 + AscW(strFrame(intAt + 1))
    End Function

    Private Function Bytes(ByVal intWord As Integer) As String
        Return ChrW((intWord >> 8) And &HFF) & ChrW(intWord And &HFF)
    End Function

    ''' <summary>
    ''' The Modbus CRC16: start FFFF, reflected polynomial A001, low byte first.
    ''' </summary>
    Private Function Crc(ByVal strData As String) As String
        Dim intCrc As Integer = &HFFFF
        For Each chrByte As Char In strData
            intCrc = intCrc Xor AscW(chrByte)
            For intBit As Integer = 1 To 8
                If (intCrc And 1) = 1 Then intCrc = (intCrc >> 1) Xor &HA001 Else intCrc >>= 1
            Next
        Next
        Return ChrW(intCrc And &HFF) & ChrW(intCrc >> 8)
    End Function

#End Region

#Region "Firmware R"

    ''' <summary>
    ''' The settings as Options > Restore default values downloads them, in their read-back form.
    ''' </summary>
    Private Sub LoadParameters()
        Dim strDefaults() As String = {"RC0333", "MV50", "LG01", "CL50", "HV06", "HC10", "RF02", "OF+00",
            "DB00", "VL11", "MR50", "AC0000", "NP" & ChrW(36), "SC10", "TS06000", "TL0200", "MD9",
            "O1DD", "O2DD", "HOO" & ChrW(0) & ChrW(0), "DY" & ChrW(10), "PG50", "IG1>", "DG00",
            "DP" & Bytes(819), "LC" & Bytes(0), "UC" & Bytes(4095), "FE" & Bytes(4095),
            "FT" & Bytes(5460), "SL" & Bytes(FullRetract), "SH" & Bytes(FullExtend), "SS0000"}
        For Each strParameter As String In strDefaults
            Parameters(strParameter.Substring(0, 2)) = strParameter.Substring(2)
        Next
    End Sub

    ''' <summary>
    ''' A frame is the address (90h + ID, or 99h for any unit), a two-letter code, the data and a
    ''' carriage return. A read has no data; a write gets no answer.
    ''' </summary>
    Private Function AnswerR(ByVal strFrame As String) As String
        If strFrame.Length < 4 OrElse strFrame(strFrame.Length - 1) <> vbCr Then Return Nothing
        Dim intAddress As Integer = AscW(strFrame(0))
        If intAddress <> &H90 + mintID AndAlso intAddress <> &H99 Then Return Nothing
        Dim strCode As String = strFrame.Substring(1, 2)
        Dim strData As String = strFrame.Substring(3, strFrame.Length - 4)

        Select Case strCode
            Case "RV"
                Return "RV" & mstrVersion & "R" & vbCr
            Case "ID"
                If strData = "" Then Return "ID" & ChrW(mintID) & vbCr
                mintID = AscW(strData(0))
                Return ""
            Case "RH"
                mintPosition = FullExtend
                Parameters("SH") = Bytes(mintPosition)
                Return ""
            Case "RL"
                mintPosition = FullRetract
                Parameters("SL") = Bytes(mintPosition)
                Return ""
        End Select
        If Not Parameters.ContainsKey(strCode) Then Return Nothing
        If strData = "" Then Return strCode & Parameters(strCode) & vbCr

        ' Written values come back in the form the program compares them against.
        Select Case strCode
            Case "DY"
                strData = ChrW(AscW(strData(0)) - 128)
            Case "PG", "IG", "DG"
                strData = ChrW(AscW(strData(0)) - 128 + 48) & ChrW(AscW(strData(1)) + 48)
            Case "DP", "LC", "UC", "FE", "FT", "SL", "SH"
                strData = ChrW(AscW(strData(0)) - 128) & strData(1)
        End Select
        Parameters(strCode) = strData
        Return ""
    End Function

#End Region

End Module
