' Polls a drive over the serial port for as long as monitoring runs, and shows each reply on the
' form. btnMonStart_Click builds one request from the hex ID box and a CRC16 value, then loops:
' clear the port buffers, send, wait up to 0.1 second, strip the RS232 echo, and decode the 24
' data bytes as twelve 2-byte fields, each redrawn only when its raw bytes change. The loop ends
' when gblnStopped is True after Application.DoEvents, either from a short reply or from a handler
' that ran during DoEvents; an exception ends it through MainErrTrap. gbytEcho, gblnStopped,
' gblnFromMonitor, gblnOkCRC and gstrModel are declared outside this method, and the Finally block
' resets the buttons, lights and flags and closes the port however the loop ends. Option Compare
' Text makes the string tests case-insensitive, and Option Strict Off allows the implicit
' Double-to-String assignments used for formatting.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System
Imports System.IO.Ports
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Interaction
Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs the whole monitor session inside this one click handler. It returns only after the
    ''' polling loop exits, and the UI stays live only through the Application.DoEvents call once
    ''' per poll.
    ''' </summary>
    Private Sub btnMonStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMonStart.Click
        ' Sign flag shared by the command-position and current fields. It is reset before each
        ' use, so one field's sign does not carry into the other.
        Dim blnNegative As Boolean
        Dim bytLoop As Byte
        ' Counts temperature samples toward a ten-sample mean. A Byte is enough because it is
        ' reset to 0 on reaching 10.
        Dim bytSampleCount As Byte
        Dim dblValue As Double
        ' Poll counter for the blinking monitor light. It starts at 0 and cycles through 8 polls.
        Dim intLiteCount As Integer
        ' Only elements 0 (low byte) and 1 (high byte) are used to rebuild each 16-bit field.
        Dim intByte(2) As Integer
        Dim intReplyLength As Integer
        Dim dblEndTime As Double

        Dim intIDNum As Integer

        bytSampleCount = 0
        ' 29 bytes in the reply: 3 header bytes (ID, function, byte count), 24 data bytes and 2
        ' CRC bytes. This matches the hex offsets used further down.
        intReplyLength = 29

        ' Reads the ID box as hexadecimal, so "1A" gives 26. The result becomes the first byte of
        ' the request.
        intIDNum = Val("&H" & txtIDNumber.Text)

        ' Stroke entered by the user. It is turned into a divisor for the actual-position field
        ' below.
        Dim sngStroke As Single = Val(txtStroke.Text)
        Dim strTemp As String = ""
        Dim strPeakMinus As String = "00.00"
        Dim strPeakPlus As String = "00.00"

        Try
            'for rs232, 8 more characters are returned including the original
            'command and command count.  All stepper commands and all other rs232 queries are answered from the port with 8 additional characters in the buffer when compared to 422.  This includes all possible queries and commands.
            gbytEcho = 0
            If mnuRS232.Checked = True Then
                intReplyLength = 37
                gbytEcho = 8
            End If

            ' Cleared before the loop so that a stop flag left set earlier cannot end the first
            ' pass at once.
            gblnStopped = False

            ' Stays True for the whole session; only the Finally block clears it.
            gblnFromMonitor = True
            ' Running sum of temperature samples. It is declared once, outside the loop, so it
            ' keeps its value across polls until ten samples have been added.
            Dim sngTemperature As Single

            gblnVersionS = True
            ' gblnOkCRC is tested before each reply is decoded. Nothing in this method sets it
            ' False.
            gblnOkCRC = True


            'stroke adjust
            sngStroke = 4095 / sngStroke * 0.001

            ' Monitoring state: Start disabled, Stop enabled, monitor light green, stop light
            ' black. The stop branch and the Finally block put the reverse state back.
            btnMonStart.Enabled = False
            btnMonStop.Enabled = True
            lblLiteStop.BackColor = System.Drawing.Color.Black
            lblLiteMon.BackColor = System.Drawing.Color.LightGreen
            Dim strMonCmd As String
            ' Six-byte request: the device ID, function 4, three zero bytes and 12. The same
            ' string is sent on every poll.
            strMonCmd = Chr(intIDNum) & Chr(4) & Chr(0) & Chr(0) & Chr(0) & Chr(12)
            ' CRC16 leaves its result in strTemp, which is appended so the request goes out with
            ' its check bytes.
            CRC16(strMonCmd, strTemp)
            strMonCmd = strMonCmd & strTemp
            ' SerialPort raises DataReceived only after this many bytes are buffered. Replies here
            ' are 29 or 37 bytes, so polling normally does not trigger that event.
            srlPort.ReceivedBytesThreshold = 256
            ' Opened only if it is closed, because opening a port that is already open throws.
            ' Every exit path closes it again.
            If srlPort.IsOpen = False Then
                srlPort.Open()
            End If
            Dim strBytes As String = ""
            Dim strBuff As String = ""
            Dim strToHex As String
            Dim strLastVal(12) As String
            Dim strPosVal As String
            ' An endless loop. It ends only through Exit While in the stop branch or through an
            ' exception.
            While True
                With srlPort
                    ' Clears leftovers from earlier polls so that BytesToRead counts only the
                    ' reply to the request about to be sent.
                    .DiscardInBuffer()
                    .DiscardOutBuffer()
                End With
                srlPort.Write(strMonCmd)
                ' DateAndTime.Timer counts seconds since midnight. The third test in the wait ends
                ' it if the timer wraps past midnight, because the deadline would otherwise never
                ' come.
                dblEndTime = DateAndTime.Timer + 0.1
                ' Busy-waits until exactly intReplyLength bytes are buffered or the window passes.
                ' The test is equality, so a reply longer than intReplyLength waits out the full
                ' window. The UI handles no messages during the wait.
                Do
                Loop Until srlPort.BytesToRead = intReplyLength Or DateAndTime.Timer > dblEndTime Or DateAndTime.Timer < dblEndTime - 1
                ' Takes whatever has arrived, which may be more or less than intReplyLength if the
                ' wait timed out.
                strBuff = srlPort.ReadExisting
                ' A missing or short reply shows an error once and sets the stop flag. The stop
                ' branch below then acts on it in the same pass.
                If strBuff = "" Or strBuff.Length < intReplyLength Then
                    MessageBox.Show("Insufficient data received", "Read Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    gblnStopped = True
                End If
                ' The only place in the loop where queued UI events run, so the Stop button and
                ' other controls respond once per poll.
                Application.DoEvents()
                ' Ends the session: clears the flag for the next start, swaps the buttons and
                ' lights back, closes the port and leaves the loop. The Finally block repeats
                ' these steps harmlessly.
                If gblnStopped = True Then
                    gblnStopped = False
                    btnMonStart.Enabled = True
                    btnMonStop.Enabled = False
                    lblLiteMon.BackColor = System.Drawing.Color.Black
                    lblLiteStop.BackColor = System.Drawing.Color.Red
                    If srlPort.IsOpen = True Then srlPort.Close()
                    Exit While
                End If
                ' A reply that failed the length test never reaches this point, because the stop
                ' branch exits first. So strBuff holds at least gbytEcho + 29 characters, which
                ' the Substring below requires.
                If (gblnOkCRC = True And strBuff <> "") Then
                    ' Drops the echo in front of the reply, none on 422. The buffer must hold at
                    ' least gbytEcho + 29 characters.
                    strBuff = strBuff.Substring(gbytEcho, 29)
                    ' Builds a 58-character hex image of the 29 reply bytes, two digits per byte.
                    ' For example, byte 5 gives "5", padded to "05".
                    For bytLoop = 0 To 28
                        strToHex = Hex(Asc(strBuff.Substring(bytLoop, 1)))
                        strToHex = strToHex.PadLeft(2, "0")
                        strBytes = strBytes & strToHex
                    Next
                    ' Hex characters 54 to 57 are reply bytes 27 and 28, the CRC at the end of the
                    ' frame.
                    lblCRC.Text = strBytes.Substring(54, 4)
                    lblCRC.Refresh()
                    ' Characters 0 to 5 hold the three header bytes, shown as hex: ID, function
                    ' code and byte count.
                    lblIDNum.Text = strBytes.Substring(0, 2)
                    lblIDNum.Refresh()
                    lblFCode.Text = strBytes.Substring(2, 2)
                    lblFCode.Refresh()
                    lblNumBytes.Text = strBytes.Substring(4, 2)
                    lblNumBytes.Refresh()
                    strTemp = ""
                    ' Keeps the 48 hex digits of the 24 data bytes, dropping the header and CRC.
                    strBytes = strBytes.Substring(6, 48)
                    ' Splits the 48 digits into twelve 4-digit words, each with a leading ":".
                    ' Twelve groups of 5 characters make 60, so Substring(1, 59) drops only the
                    ' first colon, for example "0FFF:0800:...".
                    For bytLoop = 0 To (12 * 4 - 4) Step 4
                        strTemp = strTemp & ":" & strBytes.Substring(bytLoop, 4)
                    Next
                    strBytes = strTemp.Substring(1, 59) & " "
                    lblMonData.Text = strBytes
                    lblMonData.Refresh()
                    Dim strVal As String
                    ' These are the 24 data bytes after the 3 header bytes. Each field below takes
                    ' 2 characters, high byte first, and is decoded only when it differs from the
                    ' copy kept in strLastVal. strLastVal entries start as Nothing, which never
                    ' equals a 2-character string, so every field is shown on the first reply.
                    ' strLastVal(0) is not used.
                    strPosVal = strBuff.Substring(3, 24)
                    ' Each field is two raw characters, high byte first, so bytes 0x0F and 0xFF
                    ' rebuild to 15 * 256 + 255 = 4095.
                    strVal = strPosVal.Substring(0, 2)

                    'LVDT
                    If strVal <> strLastVal(1) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        dblValue = intByte(1) * 256 + intByte(0)
                        ' Scales and truncates. Raw 2048 gives 250.06, then 250, which is shown as
                        ' "2.50". The format puts one digit before the point, so it fits results
                        ' up to 999.
                        dblValue = Int(dblValue * 0.1221)
                        ' With Option Strict Off, a whole Double converts to its digits with no
                        ' decimal part, so 250 becomes "250" before padding.
                        strBytes = dblValue
                        strBytes = strBytes.PadLeft(3, "0")
                        strBytes = strBytes.Substring(0, 1) & "." & strBytes.Substring(1, 2)
                        lblLVDTPos.Text = strBytes
                        strLastVal(1) = strVal
                    End If

                    strVal = strPosVal.Substring(2, 2)

                    'zero-os
                    If strVal <> strLastVal(2) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        dblValue = intByte(1) * 256 + intByte(0)
                        ' Shows the field as a signed offset around 2048: raw 2048 shows 0, raw 0
                        ' shows -2048 and raw 4095 shows 2047.
                        dblValue = dblValue - 2048
                        strBytes = dblValue
                        lblZeroOS.Text = strBytes
                        strLastVal(2) = strVal
                    End If

                    strVal = strPosVal.Substring(4, 2)

                    'command pos
                    If strVal <> strLastVal(3) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' And binds tighter than Or, so model "8v" always uses the 0.2442 scale,
                        ' "15v" uses it only when optFollow10v is checked, and every other case
                        ' uses 0.4884. Option Compare Text makes "8V" match too. Raw 2048 times
                        ' 0.4884 gives 1000.24, truncated to 1000.
                        If gstrModel = "8v" Or gstrModel = "15v" And optFollow10v.Checked = True Then
                            dblValue = Int((intByte(1) * 256 + intByte(0)) * 0.2442)
                        Else
                            dblValue = Int((intByte(1) * 256 + intByte(0)) * 0.4884)
                        End If
                        blnNegative = False
                        'subtract zero value
                        If optFollow10v.Checked = True AndAlso (Not gstrModel = "8v" And Not gstrModel = "15v") Then
                            ' Shifts the 0..2000 range so that 1000 reads zero. The magnitude is
                            ' shown and blnNegative marks a negative reading for the "-" prefix. For
                            ' example, raw 4095 gives 2000, then 1000, shown as "10.00".
                            dblValue = dblValue - 1000
                            If dblValue < 0 Then
                                blnNegative = True
                            End If
                            dblValue = System.Math.Abs(dblValue)
                        End If
                        strBytes = dblValue
                        ' Pads to four digits and puts the point after two, so 999 becomes "09.99"
                        ' and 1000 becomes "10.00".
                        strBytes = strBytes.PadLeft(4, "0")
                        strBytes = strBytes.Substring(0, 2) & "." & strBytes.Substring(2, 2)
                        If blnNegative = True Then strBytes = "-" & strBytes
                        lblCommandPos.Text = strBytes
                        strLastVal(3) = strVal
                    End If

                    strVal = strPosVal.Substring(6, 2)

                    'temperature
                    If strVal <> strLastVal(4) Then

                        ' Only readings whose raw value changed are added, so the shown value is
                        ' the mean of ten changes, not ten polls. A steady reading leaves the
                        ' label as it is. sngTemperature and bytSampleCount carry over between
                        ' polls.
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        dblValue = intByte(1) * 256 + intByte(0)
                        sngTemperature = sngTemperature + dblValue
                        bytSampleCount = bytSampleCount + 1
                        If bytSampleCount = 10 Then
                            ' Averages the ten summed samples and truncates. The result is read as
                            ' tenths, so a mean of 253 shows "25.3".
                            sngTemperature = Int(sngTemperature / 10)
                            ' Fahrenheit conversion in tenths: 253 times 1.8 gives 455.4,
                            ' truncated to 455, plus 320 gives 775, shown as "77.5".
                            If chkTempF.Checked = True Then sngTemperature = Int(sngTemperature * 1.8) + 320
                            strBytes = sngTemperature
                            ' Inserts a point before the last digit. A one-digit mean such as 5
                            ' shows ".5".
                            strBytes = strBytes.Substring(0, strBytes.Length - 1) & "." & strBytes.Substring(strBytes.Length - 1, 1)
                            lblTemperature.Text = strBytes
                            sngTemperature = 0
                            bytSampleCount = 0
                        End If
                        strLastVal(4) = strVal
                    End If

                    strVal = strPosVal.Substring(8, 2)

                    'current mon
                    If strVal <> strLastVal(5) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' Maps the raw value onto a signed range around 30. Raw 0 gives -30 and
                        ' raw 2048 gives about 0.003, which shows as "00.00".
                        dblValue = (intByte(1) * 256 + intByte(0)) * 0.01465
                        dblValue = dblValue - 30
                        ' Here blnNegative marks a negative reading. It adds the "-" and routes the
                        ' value to the minus peak.
                        blnNegative = False
                        If dblValue < 0 Then blnNegative = True
                        dblValue = System.Math.Abs(dblValue)
                        ' Scales the magnitude by model; any model not listed keeps the unscaled
                        ' value. For example, raw 0 on model "8" gives 30 times 0.533 = 15.99,
                        ' then 1599, shown as "-15.99".
                        If gstrModel = "8" Or gstrModel = "8v" Then
                            dblValue = dblValue * 0.533
                        ElseIf gstrModel = "20" Then
                            dblValue = dblValue * 1.333
                        ElseIf gstrModel = "35" Then
                            dblValue = dblValue * 2.333
                        End If
                        dblValue = Int(dblValue * 100)
                        strBytes = dblValue
                        strBytes = strBytes.PadLeft(4, "0")
                        strBytes = strBytes.Substring(0, 2) & "." & strBytes.Substring(2, 2)
                        If blnNegative = True Then strBytes = "-" & strBytes
                        lblCurrentMon.Text = strBytes
                        ' The peaks compare against the labels' current text, read with Val, so a
                        ' label that starts empty acts as 0. This method only moves a peak
                        ' outward: a more negative minus value or a larger plus value.
                        If blnNegative = True Then
                            strPeakMinus = lblPeakMinus.Text
                            If Val(strBytes) < Val(strPeakMinus) Then lblPeakMinus.Text = strBytes
                        Else
                            strPeakPlus = lblPeakPlus.Text
                            If Val(strBytes) > Val(strPeakPlus) Then lblPeakPlus.Text = strBytes
                        End If
                        strLastVal(5) = strVal
                    End If

                    strVal = strPosVal.Substring(10, 2)


                    'feedback-out
                    If strVal <> strLastVal(6) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' Same 0.4884 scale and two-decimal format as the command position, with
                        ' no zero offset. Raw 2048 shows "10.00".
                        dblValue = Int((intByte(1) * 256 + intByte(0)) * 0.4884)
                        strBytes = dblValue
                        strBytes = strBytes.PadLeft(4, "0")
                        strBytes = strBytes.Substring(0, 2) & "." & strBytes.Substring(2, 2)
                        lblFeedbackOut.Text = strBytes
                        strLastVal(6) = strVal
                    End If

                    strVal = strPosVal.Substring(12, 2)

                    'actual pos
                    If strVal <> strLastVal(7) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        dblValue = intByte(1) * 256 + intByte(0)
                        Dim strSign As String
                        strSign = "+"
                        'turn hex to int
                        If intByte(1) >= 128 Then
                            dblValue = 65536 - dblValue
                            strSign = "-"
                        End If
                        ' sngStroke holds 4095 / stroke * 0.001, so dividing by it gives count *
                        ' stroke * 1000 / 4095. A count of 4095 with stroke 10 comes out at or
                        ' just under 10000, depending on floating-point rounding. A stroke of 0
                        ' makes the divisor infinite, so every position reads 0.
                        dblValue = Int(dblValue / sngStroke)
                        strBytes = dblValue
                        strBytes = strBytes.PadLeft(5, "0")
                        ' Pads to five digits, then adds the sign, two whole digits and three
                        ' decimals, for example "+05.001".
                        strBytes = strSign & strBytes.Substring(0, 2) & "." & strBytes.Substring(2, 3)
                        lblActualPos.Text = strBytes
                        strLastVal(7) = strVal
                    End If

                    'status parameters
                    strVal = strPosVal.Substring(14, 2)

                    'Status word
                    If strVal <> strLastVal(8) Then

                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        'reset flag colors
                        lblFault0.ForeColor = System.Drawing.Color.White
                        lblFault1.ForeColor = System.Drawing.Color.White
                        lblFault2.ForeColor = System.Drawing.Color.White
                        lblFault3.ForeColor = System.Drawing.Color.White
                        lblFault4.ForeColor = System.Drawing.Color.White
                        lblFault5.ForeColor = System.Drawing.Color.White
                        lblFault6.ForeColor = System.Drawing.Color.White
                        lblFault7.ForeColor = System.Drawing.Color.White

                        lblFault8.ForeColor = System.Drawing.Color.White
                        lblFault9.ForeColor = System.Drawing.Color.White
                        lblFault10.ForeColor = System.Drawing.Color.White
                        lblFault11.ForeColor = System.Drawing.Color.White
                        lblFault12.ForeColor = System.Drawing.Color.White
                        lblFault13.ForeColor = System.Drawing.Color.White
                        lblFault14.ForeColor = System.Drawing.Color.White
                        lblFault15.ForeColor = System.Drawing.Color.White

                        'lowbyte
                        strTemp = BitSet(intByte(0))

                        ' BitSet's 8-character result is read by position: position 7 drives
                        ' lblFault0 and position 0 drives lblFault7. The loop order does not
                        ' matter, since each position is visited once. Set bits 0 to 6 of the low
                        ' byte show red; bit 7 shows yellow.
                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblFault0.ForeColor = System.Drawing.Color.Red
                                    ' Refresh repaints at once, because no messages are pumped
                                    ' until the next DoEvents.
                                    lblFault0.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblFault1.ForeColor = System.Drawing.Color.Red
                                    lblFault1.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblFault2.ForeColor = System.Drawing.Color.Red
                                    lblFault2.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblFault3.ForeColor = System.Drawing.Color.Red
                                    lblFault3.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblFault4.ForeColor = System.Drawing.Color.Red
                                    lblFault4.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblFault5.ForeColor = System.Drawing.Color.Red
                                    lblFault5.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblFault6.ForeColor = System.Drawing.Color.Red
                                    lblFault6.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblFault7.ForeColor = System.Drawing.Color.Yellow
                                    lblFault7.Refresh()
                            End Select
                        Next

                        'highbyte
                        strTemp = BitSet(intByte(1))

                        ' Same position mapping for the high byte onto lblFault8 to lblFault15.
                        ' Every set bit here shows yellow.
                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblFault8.ForeColor = System.Drawing.Color.Yellow
                                    lblFault8.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblFault9.ForeColor = System.Drawing.Color.Yellow
                                    lblFault9.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblFault10.ForeColor = System.Drawing.Color.Yellow
                                    lblFault10.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblFault11.ForeColor = System.Drawing.Color.Yellow
                                    lblFault11.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblFault12.ForeColor = System.Drawing.Color.Yellow
                                    lblFault12.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblFault13.ForeColor = System.Drawing.Color.Yellow
                                    lblFault13.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblFault14.ForeColor = System.Drawing.Color.Yellow
                                    lblFault14.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblFault15.ForeColor = System.Drawing.Color.Yellow
                                    lblFault15.Refresh()
                            End Select
                        Next
                        strLastVal(8) = strVal
                    End If

                    strVal = strPosVal.Substring(16, 2)

                    'inputs
                    If strVal <> strLastVal(9) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' Same reset-then-light scheme as the status word. The two bytes map onto
                        ' lblInput0 to lblInput15, and set bits show green.
                        lblInput0.ForeColor = System.Drawing.Color.White
                        lblInput1.ForeColor = System.Drawing.Color.White
                        lblInput2.ForeColor = System.Drawing.Color.White
                        lblInput3.ForeColor = System.Drawing.Color.White
                        lblInput4.ForeColor = System.Drawing.Color.White
                        lblInput5.ForeColor = System.Drawing.Color.White
                        lblInput6.ForeColor = System.Drawing.Color.White
                        lblInput7.ForeColor = System.Drawing.Color.White

                        lblInput8.ForeColor = System.Drawing.Color.White
                        lblInput9.ForeColor = System.Drawing.Color.White
                        lblInput10.ForeColor = System.Drawing.Color.White
                        lblInput11.ForeColor = System.Drawing.Color.White
                        lblInput12.ForeColor = System.Drawing.Color.White
                        lblInput13.ForeColor = System.Drawing.Color.White
                        lblInput14.ForeColor = System.Drawing.Color.White
                        lblInput15.ForeColor = System.Drawing.Color.White

                        'input 0-7
                        'lowbyte
                        strTemp = BitSet(intByte(0))

                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblInput0.ForeColor = System.Drawing.Color.Green
                                    lblInput0.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblInput1.ForeColor = System.Drawing.Color.Green
                                    lblInput1.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblInput2.ForeColor = System.Drawing.Color.Green
                                    lblInput2.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblInput3.ForeColor = System.Drawing.Color.Green
                                    lblInput3.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblInput4.ForeColor = System.Drawing.Color.Green
                                    lblInput4.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblInput5.ForeColor = System.Drawing.Color.Green
                                    lblInput5.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblInput6.ForeColor = System.Drawing.Color.Green
                                    lblInput6.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblInput7.ForeColor = System.Drawing.Color.Green
                                    lblInput7.Refresh()
                            End Select
                        Next

                        ' highbyte
                        strTemp = BitSet(intByte(1))

                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblInput8.ForeColor = System.Drawing.Color.Green
                                    lblInput8.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblInput9.ForeColor = System.Drawing.Color.Green
                                    lblInput9.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblInput10.ForeColor = System.Drawing.Color.Green
                                    lblInput10.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblInput11.ForeColor = System.Drawing.Color.Green
                                    lblInput11.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblInput12.ForeColor = System.Drawing.Color.Green
                                    lblInput12.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblInput13.ForeColor = System.Drawing.Color.Green
                                    lblInput13.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblInput14.ForeColor = System.Drawing.Color.Green
                                    lblInput14.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblInput15.ForeColor = System.Drawing.Color.Green
                                    lblInput15.Refresh()
                            End Select
                        Next
                        strLastVal(9) = strVal
                    End If

                    strVal = strPosVal.Substring(18, 2)

                    'outputs
                    If strVal <> strLastVal(10) Then

                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' Same scheme for the outputs: lblOutput0 to lblOutput15, with set bits
                        ' shown in cyan.
                        lblOutput0.ForeColor = System.Drawing.Color.White
                        lblOutput1.ForeColor = System.Drawing.Color.White
                        lblOutput2.ForeColor = System.Drawing.Color.White
                        lblOutput3.ForeColor = System.Drawing.Color.White
                        lblOutput4.ForeColor = System.Drawing.Color.White
                        lblOutput5.ForeColor = System.Drawing.Color.White
                        lblOutput6.ForeColor = System.Drawing.Color.White
                        lblOutput7.ForeColor = System.Drawing.Color.White

                        lblOutput8.ForeColor = System.Drawing.Color.White
                        lblOutput9.ForeColor = System.Drawing.Color.White
                        lblOutput10.ForeColor = System.Drawing.Color.White
                        lblOutput11.ForeColor = System.Drawing.Color.White
                        lblOutput12.ForeColor = System.Drawing.Color.White
                        lblOutput13.ForeColor = System.Drawing.Color.White
                        lblOutput14.ForeColor = System.Drawing.Color.White
                        lblOutput15.ForeColor = System.Drawing.Color.White

                        'output 0-7
                        'lowbyte
                        strTemp = BitSet(intByte(0))
                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblOutput0.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput0.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblOutput1.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput1.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblOutput2.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput2.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblOutput3.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput3.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblOutput4.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput4.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblOutput5.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput5.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblOutput6.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput6.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblOutput7.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput7.Refresh()
                            End Select
                        Next

                        ' highbyte
                        strTemp = BitSet(intByte(1))

                        For bytLoop = 0 To 7
                            Select Case bytLoop
                                Case 7
                                    If strTemp.Substring(7, 1) = "1" Then lblOutput8.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput8.Refresh()
                                Case 6
                                    If strTemp.Substring(6, 1) = "1" Then lblOutput9.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput9.Refresh()
                                Case 5
                                    If strTemp.Substring(5, 1) = "1" Then lblOutput10.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput10.Refresh()
                                Case 4
                                    If strTemp.Substring(4, 1) = "1" Then lblOutput11.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput11.Refresh()
                                Case 3
                                    If strTemp.Substring(3, 1) = "1" Then lblOutput12.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput12.Refresh()
                                Case 2
                                    If strTemp.Substring(2, 1) = "1" Then lblOutput13.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput13.Refresh()
                                Case 1
                                    If strTemp.Substring(1, 1) = "1" Then lblOutput14.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput14.Refresh()
                                Case 0
                                    If strTemp.Substring(0, 1) = "1" Then lblOutput15.ForeColor = System.Drawing.Color.Cyan
                                    lblOutput15.Refresh()
                            End Select
                        Next
                        strLastVal(10) = strVal
                    End If

                    strVal = strPosVal.Substring(20, 2)

                    'Read Errors
                    If strVal <> strLastVal(11) Then
                        ' Shows only the first byte's character code as a number, so Chr(3) shows
                        ' "3". The second byte is compared for change but never displayed.
                        strBytes = Asc(strVal.Substring(0, 1))
                        lblReadError.Text = strBytes
                        strLastVal(11) = strVal
                    End If

                    strVal = strPosVal.Substring(22, 2)

                    'Abs Pos
                    If strVal <> strLastVal(12) Then
                        intByte(1) = Asc(strVal.Substring(0, 1))
                        intByte(0) = Asc(strVal.Substring(1, 1))
                        ' Shown as an unsigned count from 0 to 65535, with no scaling or sign.
                        dblValue = intByte(1) * 256 + intByte(0)
                        strBytes = dblValue
                        lblAbsPos.Text = strBytes
                        strLastVal(12) = strVal
                    End If

                End If
                ' Blinks the monitor light on an 8-poll cycle: black when the count reaches 4,
                ' green at 8, then the count restarts at 0 and is incremented to 1. The light
                ' keeps blinking even when a reply is not decoded.
                If intLiteCount = 4 Then
                    lblLiteMon.BackColor = System.Drawing.Color.Black
                    lblLiteMon.Refresh()
                ElseIf intLiteCount = 8 Then
                    lblLiteMon.BackColor = System.Drawing.Color.LightGreen
                    lblLiteMon.Refresh()
                    intLiteCount = 0
                End If
                intLiteCount = intLiteCount + 1
                ' strBytes must be emptied here because the hex loop appends to it. Without this
                ' reset, the next reply's header offsets would read stale digits.
                strBytes = ""
                strBuff = ""
            End While
        Catch ex As Exception
            ' Any exception, such as a failure to open the port, goes to MainErrTrap. Then the
            ' Stop button's click is raised before Finally restores the idle state.
            MainErrTrap()
            btnMonStop.PerformClick()
        Finally
            ' Finally runs on every exit. It clears both flags, re-enables Start, turns the stop
            ' light red and closes the port if it is still open.
            gblnFromMonitor = False
            gblnStopped = False
            btnMonStart.Enabled = True
            btnMonStop.Enabled = False
            lblLiteMon.BackColor = System.Drawing.Color.Black
            lblLiteStop.BackColor = System.Drawing.Color.Red
            If srlPort.IsOpen = True Then srlPort.Close()
        End Try
    End Sub
End Class
