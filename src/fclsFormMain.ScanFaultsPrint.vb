' Scans the serial link for responding drives, validates the unit ID typed by the user, reads and
' resets the drive's stored fault-occurrence counts, prints a two-page setup report, and reacts to
' edits on the home, command and fault tabs. The scan and fault routines share state with
' srlPort_DataReceived through globals: the caller clears gstrRxd and flags such as gblnReceived,
' gblnOkCRC and gblnWaiting before sending. The handler fills gstrRxd and sets either gblnReceived
' or the CRC flags. gblnVersionS selects which of those paths the handler takes, so each sender
' sets it before its request. gblnStopped is raised by the stop buttons and polled after every
' scanned address. Option Compare Text makes the string Select Cases here case-insensitive, so a
' model of "8V" still matches "8v".
Option Compare Text
Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    'Scan start/stop buttons !!!----------------------------------------
#Region "Scan start/stop buttons!!!"
    ''' <summary>
    ''' Both stop buttons share gblnStopped, so this also ends a running scan after the current
    ''' address. TabControl1_SelectedIndexChanged reaches it through PerformClick.
    ''' </summary>
    Private Sub btnMonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonStop.Click
        'Stop monitor drive
        gblnStopped = True
    End Sub

    ''' <summary>
    ''' Locks the UI and picks the protocol from the version options. It then polls each possible
    ''' address in turn and lists those that answer. The Finally block re-enables everything
    ''' whatever happens, including the early Exit Sub when auto-detect is on, since that exit is
    ''' also inside the Try.
    ''' </summary>
    Private Sub btnScanStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanStart.Click
        'Scans for drives and adds their Ids to Id listbox
        Dim bytAddress As Byte
        ' Local counter that starts at 0 on every scan and is shown in lblNumFound as drives are
        ' found.
        Dim intNumFound As Integer
        Dim intTries As Integer
        Dim strID As String
        Dim bytRegisters As Byte
        Dim bytStartAddr As Byte
        Dim strSend As String
        ' Starts as "" rather than Nothing so that the <> "" test after OmniRead compares a real
        ' string.
        Dim strIDHex As String = ""
        Try
            ' A scan cannot run while auto-detect is checked; the Finally block still runs on this
            ' exit.
            If mnuAutoDetect.Checked Then
                MessageBox.Show("'Auto-Detect' must be disabled.", "Scan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            btnScanStart.Enabled = False
            gpbDriveComm.Enabled = False
            gpbIDNumber.Enabled = False
            tpgCommand.Enabled = False
            tpgFault.Enabled = False
            tpgHoming.Enabled = False
            tpgMonDrive.Enabled = False
            tpgTuning.Enabled = False

            ' Results of any previous scan are cleared first. Refresh repaints at once, because
            ' the loop below only lets the UI update at Application.DoEvents.
            lstDriveID.Items.Clear()
            lstDriveID.Refresh()
            lblNumFound.Text = ""
            lblNumFound.Refresh()

            'Open port
            If srlPort.IsOpen = False Then srlPort.Open()

            ' The first checked option wins; if neither is checked, gstrVersion keeps its previous
            ' value and the Select below may poll nothing.
            Select Case True
                Case optVersionR.Checked
                    gstrVersion = "R"
                Case optVersionS.Checked
                    gstrVersion = "S"
            End Select

            With lblMainStatus
                .Text = "<<Scanning. . . Please wait."
                .Refresh()
            End With
            ' Enabling Stop and giving it focus lets the user abort; its click only runs during
            ' the DoEvents calls in the loops.
            With btnScanStop
                .Enabled = True
                .Focus()
            End With

            Cursor.Current = Cursors.WaitCursor
            ' Shared receive flags are reset before the first poll. gblnStopped is cleared so that
            ' a stop left over from an earlier run does not end this scan at its first address.
            gstrRxd = ""
            gblnFromScan = True
            gblnStopped = False
            gblnOkCRC = False
            gblnWaiting = True

            ' Any value other than "S" or "R" skips polling, and the scan reports complete with an
            ' empty list.
            Select Case gstrVersion
                Case "S"
                    bytStartAddr = &H3F 'Model number, unit Id
                    bytRegisters = 1
                    ' With gblnVersionS True, srlPort_DataReceived checks the reply CRC instead of
                    ' just setting gblnReceived.
                    gblnVersionS = True

                    ' Addresses 1 to 50 decimal are 01h to 32h, the same ceiling txtIDNumber_Leave
                    ' enforces for S firmware.
                    For bytAddress = 1 To 50
                        gblnReceived = False
                        gstrRxd = ""
                        ' Hex plus PadLeft gives a two-digit ID; for example, address 10 gives "A"
                        ' and then "0A".
                        strID = Hex(bytAddress)
                        strID = strID.PadLeft(2, "0"c)
                        ' Shows the address being polled; Refresh is needed because the loop holds
                        ' the message pump.
                        With txtIDNumber
                            .Text = strID
                            .Refresh()
                        End With

                        OmniRead(bytStartAddr, bytRegisters, strIDHex)

                        ' Any non-empty reply buffer counts the address as a drive found.
                        If strIDHex <> "" Then
                            strID = Hex(bytAddress)
                            strID = strID.PadLeft(2, "0"c)
                            lstDriveID.Items.Add(strID)
                            intNumFound = intNumFound + 1
                            lblNumFound.Text = intNumFound.ToString
                        End If

                        ' Lets a Stop click run and set gblnStopped; the check follows a completed
                        ' poll, so stopping takes effect after the current address.
                        Application.DoEvents()
                        If gblnStopped Then Exit For
                    Next
                Case "R"
                    ' In RS232 mode gbytEcho is 4, and those echoed characters are counted in the
                    ' receive threshold and skipped by the CRC check in srlPort_DataReceived.
                    gbytEcho = 0
                    If mnuRS232.Checked = True Then gbytEcho = 4
                    For bytAddress = 1 To &HF
                        gblnReceived = False
                        ' Addresses are below 16, so a single hex digit is prefixed with "0"; for
                        ' example, 11 gives "0B".
                        strID = "0" & Hex(bytAddress)

                        With txtIDNumber
                            .Text = strID
                            .Refresh()
                        End With

                        ' Each address is polled at most twice. intTries counts the attempts and
                        ' is cleared on a reply, so a drive that answers on the first try ends the
                        ' loop at once.
                        Do
                            With srlPort
                                ' Stale bytes are discarded so BytesToRead counts only this reply.
                                ' srlPort_DataReceived reads only when exactly
                                ' ReceivedBytesThreshold bytes are buffered: 5 normally, or 9 with
                                ' the RS232 echo.
                                .DiscardInBuffer()
                                .DiscardOutBuffer()
                                .ReceivedBytesThreshold = 5 + gbytEcho
                            End With

                            ' The address is sent as one character offset by &H90; for example,
                            ' address 3 is sent as Chr(&H93) & "RV" & CR.
                            strSend = Chr(bytAddress + &H90) & "RV" & vbCr
                            UniRead(gblnReceived, strIDHex, strSend)

                            If gblnReceived = True Then
                                lstDriveID.Items.Add(strID)
                                intNumFound = intNumFound + 1
                                lblNumFound.Text = intNumFound.ToString
                                intTries = 0
                                gstrRxd = ""
                            End If
                            intTries = intTries + 1
                        Loop Until gblnReceived = True Or intTries >= 2
                        ' Cleared so that the next address again gets up to two attempts.
                        intTries = 0

                        Application.DoEvents()
                        If gblnStopped Then Exit For
                        ' Raising the counter to 9 lets Next step straight to 10, so 9 is never
                        ' polled; likewise 12 becomes 13 and then 14, so 13 (0Dh) is skipped. That
                        ' matches txtIDNumber_Leave refusing 0D.
                        If bytAddress = 8 Then bytAddress = 9 'serial port
                        If bytAddress = 12 Then bytAddress = 13 'printer port
                    Next bytAddress
            End Select

            ' The first drive found becomes the current ID.
            If lstDriveID.Items.Count <> 0 Then
                txtIDNumber.Text = lstDriveID.Items(0).ToString
            End If
            ' The port is closed here only on success; it was opened at the start if it was not
            ' already open.
            If srlPort.IsOpen = True Then srlPort.Close()

            lblMainStatus.Text = "<<Scan complete."
            Cursor.Current = Cursors.Default

        Catch exp As Exception
            ' Errors go to MainErrTrap, and the Finally block still restores the UI and clears
            ' gblnFromScan.
            MainErrTrap()
        Finally
            ' Stop is left enabled rather than disabled after the scan.
            btnScanStart.Enabled = True
            btnScanStop.Enabled = True
            gpbDriveComm.Enabled = True
            gpbIDNumber.Enabled = True
            tpgCommand.Enabled = True
            tpgFault.Enabled = True
            tpgHoming.Enabled = True
            tpgMonDrive.Enabled = True
            tpgTuning.Enabled = True
            gblnFromScan = False
        End Try
    End Sub

    Private Sub btnScanStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanStop.Click
        'ends scan by raising gblnStopped causing For-Next to stop
        gblnStopped = True
    End Sub

#End Region

    ''' <summary>
    ''' Makes the double-clicked ID current; the Nothing check covers a double-click on empty list
    ''' space.
    ''' </summary>
    Private Sub lstDriveID_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDriveID.DoubleClick
        If lstDriveID.SelectedItem Is Nothing Then Exit Sub
        txtIDNumber.Text = lstDriveID.SelectedItem.ToString
        StatusBar1.Panels(2).Text = "  Current Unit ID# " & txtIDNumber.Text & "   "
    End Sub

    Private Sub txtIDNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIDNumber.Enter
        ' The ID shown on entering the box is the one Leave puts back after an empty or refused entry.
        gstrTemp = txtIDNumber.Text
    End Sub

    ''' <summary>
    ''' Validates the typed ID against the range of the selected firmware. Empty or refused input
    ''' reverts to gstrTemp, saved on Enter. Refused input exits before the status bar update, so
    ''' the panel keeps its old text.
    ''' </summary>
    Private Sub txtIDNumber_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIDNumber.Leave
        'Limits ID numbers
        Dim strVersion As String = ""
        Select Case True
            Case optVersionS.Checked : strVersion = "S"
            Case optVersionR.Checked : strVersion = "R"
        End Select

        ' Uppercasing keeps hex letters consistent with the IDs the scan writes, such as "0A".
        txtIDNumber.Text = txtIDNumber.Text.ToUpper
        Dim strID As String = txtIDNumber.Text

        ' Empty input falls back to the ID held on entry and is then checked like any other value.
        If strID = "" Then
            strID = gstrTemp
            txtIDNumber.Text = gstrTemp
            txtIDNumber.BackColor = Color.White
        End If

        ' Pads single digits; for example, "5" becomes "05". Longer text is left unchanged.
        strID = strID.PadLeft(2, "0"c)

        Select Case strVersion
            Case "S"
                ' The ID is read as hex, so "33" is 51 and is refused. "99" reads as 153 in hex
                ' but as 99 through plain Val, so it is let through as the only value above 32h.
                If Val("&H" & strID) > 50 And Val(strID) <> 99 Then
                    MessageBox.Show("ID number cannot exceed 32h.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    strID = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub
                End If
            Case "R"
                ' For R firmware, "10" is 16 and is refused; "0F" (15) is the highest ID accepted.
                If Val("&H" & strID) > 15 Then
                    MessageBox.Show("ID number cannot exceed 0Fh.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    strID = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub

                ElseIf Val("&H" & strID) = 13 Then
                    MessageBox.Show("0D is reserved, select another number.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    strID = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub
                End If
        End Select

        ' Writes back the padded value; for example, typing "a" leaves "0A" in the box and status
        ' bar.
        txtIDNumber.Text = strID
        StatusBar1.Panels(2).Text = "Current ID number:" & strID
    End Sub

    'Faults
#Region "Faults"
    ''' <summary>
    ''' Changing tabs stops the drive monitor. Leave comes while the monitor tab, and so its Stop
    ''' button, is still shown; by SelectedIndexChanged it is hidden and PerformClick does nothing.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged, tpgMonDrive.Leave
        btnMonStop.PerformClick()
    End Sub

    'Fault occ. button !!!---------------------------------------------------------------
#Region "Fault occurence button!!!"
    ''' <summary>
    ''' Reads 13 registers from address 48 and decodes the reply by fixed character offsets. Offset
    ''' 0 is the weekday, 1 the day of the month, 3 the month, 4-5 the year, 6-7 the hour and
    ''' minute, and 8 to 25 hold nine 16-bit counts. A reply shorter than 26 characters makes
    ''' Substring throw, and MainErrTrap then handles it.
    ''' </summary>
    Private Sub btnReadFaultOc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFaultOc.Click
        If optVersionS.Checked = False Then
            MessageBox.Show("This feature is only available with 'S' version firmware.", "Fault occurence", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Reads and displays fault occurances
        Dim bytStartAddr As Byte = 48 'Faults
        ' Thirteen registers cover the 26 characters at offsets 0 to 25 decoded below.
        Dim bytRegisters As Byte = 13
        Dim bytByteB As Byte
        Dim bytByteC As Byte
        Dim bytByteD As Byte
        Dim intYear As Integer
        Dim lngOcReading As Long
        Dim strReadBuffer As String = ""
        Dim strDayOfWk As String
        Dim strHour As String
        Dim strMinute As String
        Dim strMonth As String = ""
        strDayOfWk = ""
        Try
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Communicate using the current ID number?", "Fault occurence", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If

            ' Set so that srlPort_DataReceived checks the CRC of this reply.
            gblnVersionS = True
            OmniRead(bytStartAddr, bytRegisters, strReadBuffer)

            ' Day of the month is kept as a raw number and printed as such in lblDate.
            bytByteB = Asc(strReadBuffer.Substring(1, 1))
            bytByteC = Asc(strReadBuffer.Substring(4, 1))
            bytByteD = Asc(strReadBuffer.Substring(5, 1))

            ' The year is big-endian, with the high byte at offset 4 and the low byte at offset 5.
            intYear = bytByteC * 256 + bytByteD
            ' Format "00" pads single digits; for example, 5 minutes shows as "05".
            strHour = Format(Asc(strReadBuffer.Substring(6, 1)), "00")
            strMinute = Format(Asc(strReadBuffer.Substring(7, 1)), "00")

            ' Weekday codes 0 to 6 start at Sunday, the same order as .NET DayOfWeek, which
            ' btnResetFaultOc_Click writes. Other codes leave the name empty.
            Select Case Asc(strReadBuffer.Substring(0, 1))
                Case 0
                    strDayOfWk = "Sunday"
                Case 1
                    strDayOfWk = "Monday"
                Case 2
                    strDayOfWk = "Tuesday"
                Case 3
                    strDayOfWk = "Wednesday"
                Case 4
                    strDayOfWk = "Thursday"
                Case 5
                    strDayOfWk = "Friday"
                Case 6
                    strDayOfWk = "Saturday"
            End Select

            ' Month codes outside 1 to 12 leave strMonth empty, and the date prints without a
            ' month name.
            Select Case Asc(strReadBuffer.Substring(3, 1))
                Case 1
                    strMonth = "January"
                Case 2
                    strMonth = "February"
                Case 3
                    strMonth = "March"
                Case 4
                    strMonth = "April"
                Case 5
                    strMonth = "May"
                Case 6
                    strMonth = "June"
                Case 7
                    strMonth = "July"
                Case 8
                    strMonth = "August"
                Case 9
                    strMonth = "September"
                Case 10
                    strMonth = "October"
                Case 11
                    strMonth = "November"
                Case 12
                    strMonth = "December"
            End Select

            lblDate.Text = strDayOfWk & "  " & strMonth & " " & bytByteB & ", " & intYear
            lblTime.Text = strHour & ":" & strMinute

            bytByteC = Asc(strReadBuffer.Substring(8, 1))
            bytByteD = Asc(strReadBuffer.Substring(9, 1))
            ' Each count is high byte times 256 plus low byte; for example, bytes 1 and 4 give
            ' 260. The maximum is 65535.
            lngOcReading = bytByteC * 256 + bytByteD
            ' Assigning Items(n) replaces an existing entry, so lstFaultOc must already hold at
            ' least nine items. The fixed-width labels keep the counts lined up in the Courier
            ' report.
            lstFaultOc.Items(0) = "Motor thermal              " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(10, 1))
            bytByteD = Asc(strReadBuffer.Substring(11, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(1) = "LVDT signal loss           " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(12, 1))
            bytByteD = Asc(strReadBuffer.Substring(13, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(2) = "Over current               " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(14, 1))
            bytByteD = Asc(strReadBuffer.Substring(15, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(3) = "Bus overvoltage            " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(16, 1))
            bytByteD = Asc(strReadBuffer.Substring(17, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(4) = "Bus undervoltage           " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(18, 1))
            bytByteD = Asc(strReadBuffer.Substring(19, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(5) = "Heatsink overtemperature   " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(20, 1))
            bytByteD = Asc(strReadBuffer.Substring(21, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(6) = "Command loss               " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(22, 1))
            bytByteD = Asc(strReadBuffer.Substring(23, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(7) = "Following error            " & Format(lngOcReading, "####0")

            bytByteC = Asc(strReadBuffer.Substring(24, 1))
            bytByteD = Asc(strReadBuffer.Substring(25, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            lstFaultOc.Items(8) = "Overload                   " & Format(lngOcReading, "####0")

            gblnNeeded = False
            If strReadBuffer = "" Then Exit Sub

        Catch exp As Exception
            MainErrTrap()
        End Try
    End Sub
#End Region

    'Reset fault occurence !!!------------------------------------------------------------
#Region "Reset fault occurence !!!"
    ''' <summary>
    ''' Writes the current date and time into the fault block and zeroes every count, then reads the
    ''' block back to show the result.
    ''' </summary>
    Private Sub btnResetFaultOc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFaultOc.Click
        If optVersionS.Checked = False Then
            MessageBox.Show("This feature is only available with version 'S' firmware .", "Fault occurence", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Resets fault occurances
        Dim bytStartAddr As Byte = 48 'Faults
        Dim bytRegisters As Byte = 13
        ' Remembers whether the ID prompt was on, so it can be restored after the nested read,
        ' which would otherwise ask a second time.
        Dim blnUsePrevious As Boolean = True
        Try
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Communicate using the current ID number?", "Fault occurence", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                blnUsePrevious = False
            End If

            gblnFileSave = False

            Dim strWrite As String
            Dim dtmToday As Date = Date.Now
            ' set the date in the controller before writing fault occur
            strWrite = Chr(dtmToday.DayOfWeek) & Chr(dtmToday.Day) & vbNullChar & Chr(dtmToday.Month) &
                            CharData(dtmToday.Year) & Chr(dtmToday.Hour) & Chr(dtmToday.Minute)
            ' Null padding to 26 characters, two per register for all 13, writes every count at
            ' offsets 8 to 25 as zero.
            strWrite = strWrite.PadRight(26, vbNullChar)

            OmniSend(bytStartAddr, bytRegisters, strWrite)
            mnuIDPrompt.Checked = False

            ' Runs the read handler, which refreshes lblDate, lblTime and the nine counts from the
            ' drive.
            btnReadFaultOc.PerformClick()
            If blnUsePrevious = False Then mnuIDPrompt.Checked = True

        Catch exp As Exception
            MainErrTrap()
        End Try
    End Sub
#End Region

#End Region

    'Printed report
#Region "Printed report"
    ''' <summary>
    ''' Prints a two-page report. The Static intPage persists between calls, selecting the page to
    ''' draw. Page 1 sets HasMorePages so the print system calls back for page 2, and page 2 resets
    ''' the counter to 1 for the next print job.
    ''' </summary>
    Private Sub docPrinter_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docPrinter.PrintPage
        Static intPage As Integer = 1
        With e
            ' A new font is made for every page and disposed at the end of the With block.
            Dim fntPage As New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            Dim strPrint As String = ""
            ' Eighteen slots, 0 to 17. Slots 0 to 9 hold text for options chosen below, and 10 to
            ' 17 hold the eight fault-output rows.
            Dim strReport(17) As String

            Select Case intPage
                Case 1
                    ' Any other model leaves strReport(0) as Nothing, which concatenates as an
                    ' empty string.
                    Select Case gstrModel
                        Case "8"
                            strReport(0) = "SV2008-S-S"
                        Case "8v"
                            strReport(0) = "SV2008-10v"
                        Case "15"
                            strReport(0) = "SV2015-S-S"
                        Case "15v"
                            strReport(0) = "SV2015-10v"
                        Case "35"
                            strReport(0) = "SV2035-S-S"
                        Case "20"
                            strReport(0) = "SV4020-S-S"
                    End Select
                    strReport(1) = nudMPoles.Value.ToString

                    strReport(2) = If(mnuDuplex.Checked, "Enabled", "Disabled")

                    Select Case True
                        Case optHomeRet.Checked : strReport(3) = "Retract"
                        Case optHomeExt.Checked : strReport(3) = "Extend"
                    End Select

                    ' The sense is inverted: a checked chkResZero prints as "Disabled".
                    strReport(4) = If(chkResZero.Checked, "Disabled", "Enabled")

                    Select Case True
                        Case optHomeStall.Checked : strReport(5) = "Home to stall"
                        Case optHomeLimit.Checked : strReport(5) = "Home to limit switch"
                        Case optHomeStallLimit.Checked : strReport(5) = "Home to stall w/limit switch"
                        Case optHomeLVDT.Checked : strReport(5) = "Home using LVDT feedback"
                    End Select

                    Select Case True
                        Case opt4maRet.Checked : strReport(6) = "Retract"
                        Case opt4maExt.Checked : strReport(6) = "Extend"
                    End Select

                    Select Case True
                        Case optFollow420.Checked : strReport(7) = optFollow420.Text
                        Case optFollow10v.Checked : strReport(7) = optFollow10v.Text
                    End Select

                    ' When the follow options are disabled, the source prints as "direct serial"
                    ' whatever is checked.
                    If optFollow420.Enabled = False Then strReport(7) = "direct serial"

                    Select Case True
                        Case optFailRet.Checked : strReport(8) = "Full retract"
                        Case optFailExt.Checked : strReport(8) = "Full extend"
                        Case optFailHold.Checked : strReport(8) = "Hold position"
                        Case optFailDisengage.Checked : strReport(8) = "Disengage"
                    End Select

                    If chkTorque.Checked Then
                        strReport(9) = "go to torque mode w/warning"
                    Else
                        strReport(9) = "warning only"
                    End If

                    ' Checkbox row n fills strReport(9 + n). For example, ticking 11 and 13 gives
                    ' "Fault relay, TB2-4", and ticking only 12 gives "TB2-5, ". A row with
                    ' nothing ticked stays Nothing and prints blank.
                    If chkFltOutput11.Checked Then strReport(10) = "Fault relay, "
                    If chkFltOutput12.Checked Then strReport(10) = strReport(10) & "TB2-5, "
                    If chkFltOutput13.Checked Then strReport(10) = strReport(10) & "TB2-4"
                    If chkFltOutput21.Checked Then strReport(11) = "Fault relay, "
                    If chkFltOutput22.Checked Then strReport(11) = strReport(11) & "TB2-5, "
                    If chkFltOutput23.Checked Then strReport(11) = strReport(11) & "TB2-4"
                    If chkFltOutput31.Checked Then strReport(12) = "Fault relay, "
                    If chkFltOutput32.Checked Then strReport(12) = strReport(12) & "TB2-5, "
                    If chkFltOutput33.Checked Then strReport(12) = strReport(12) & "TB2-4"
                    If chkFltOutput41.Checked Then strReport(13) = "Fault relay, "
                    If chkFltOutput42.Checked Then strReport(13) = strReport(13) & "TB2-5, "
                    If chkFltOutput43.Checked Then strReport(13) = strReport(13) & "TB2-4"
                    If chkFltOutput51.Checked Then strReport(14) = "Fault relay, "
                    If chkFltOutput52.Checked Then strReport(14) = strReport(14) & "TB2-5, "
                    If chkFltOutput53.Checked Then strReport(14) = strReport(14) & "TB2-4"
                    If chkFltOutput61.Checked Then strReport(15) = "Fault relay, "
                    If chkFltOutput62.Checked Then strReport(15) = strReport(15) & "TB2-5, "
                    If chkFltOutput63.Checked Then strReport(15) = strReport(15) & "TB2-4"
                    If chkFltOutput71.Checked Then strReport(16) = "Fault relay, "
                    If chkFltOutput72.Checked Then strReport(16) = strReport(16) & "TB2-5, "
                    If chkFltOutput73.Checked Then strReport(16) = strReport(16) & "TB2-4"
                    If chkFltOutput81.Checked Then strReport(17) = "Fault relay, "
                    If chkFltOutput82.Checked Then strReport(17) = strReport(17) & "TB2-5, "
                    If chkFltOutput83.Checked Then strReport(17) = strReport(17) & "TB2-4"


                    ' Courier New is fixed-width, so the padded labels keep every colon in one
                    ' column.
                    strPrint = "<- Unit information ->" & vbCrLf
                    strPrint = strPrint & " Model number          : " & strReport(0) & vbCrLf
                    strPrint = strPrint & " Firmware version      : " & lblVersion.Text & vbCrLf
                    strPrint = strPrint & " Unit ID number        : " & txtIDNumber.Text & vbCrLf
                    strPrint = strPrint & " Valve stroke(in)      : " & txtStroke.Text & vbCrLf
                    strPrint = strPrint & " Screw lead            : " & txtLead.Text & vbCrLf
                    strPrint = strPrint & " Motor poles           : " & strReport(1) & vbCrLf
                    strPrint = strPrint & " Duplex operation      : " & strReport(2) & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "<- Tuning Setup ->" & vbCrLf
                    strPrint = strPrint & " Extend speed(in/sec)  : " & lblSpdExt.Text & vbCrLf
                    strPrint = strPrint & " Retract speed(in/sec) : " & lblSpdRet.Text & vbCrLf
                    strPrint = strPrint & " Motor current(amp)    : " & lblCurrentPeak.Text & vbCrLf
                    strPrint = strPrint & " Accel rate(sec)       : " & lblAccel.Text & vbCrLf
                    strPrint = strPrint & " Power on delay(sec)   : " & lblPwrOnDelay.Text & vbCrLf
                    strPrint = strPrint & " Prop. gain(%)         : " & lblGainProp.Text & vbCrLf
                    strPrint = strPrint & " Intg. gain(%)         : " & lblGainIntg.Text & vbCrLf
                    strPrint = strPrint & " Derv. gain(%)         : " & lblGainDerv.Text & vbCrLf
                    strPrint = strPrint & " Gain scaling(%)       : " & lblGainScale.Text & vbCrLf
                    strPrint = strPrint & " Deadband((+/-)%)      : " & lblDeadband.Text & vbCrLf
                    strPrint = strPrint & " Offset((+/-)%)        : " & lblOffset.Text & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "<- Home Setup ->" & vbCrLf
                    strPrint = strPrint & " Home direction        : " & strReport(3) & vbCrLf
                    strPrint = strPrint & " Home offset(in)       : " & lblOffsetHome.Text & vbCrLf
                    strPrint = strPrint & " Use resolver 0 offset : " & strReport(4) & vbCrLf
                    strPrint = strPrint & " Home mode             : " & strReport(5) & vbCrLf
                    strPrint = strPrint & " Home current(amp)     : " & lblCurrentHome.Text & vbCrLf
                    strPrint = strPrint & " Home speed(in/sec)    : " & lblSpdHome.Text & vbCrLf
                    strPrint = strPrint & " LVDT retract position : " & lblPositionRet.Text & vbCrLf
                    strPrint = strPrint & " LVDT extend position  : " & lblPositionExt.Text & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "<- Command Setup ->" & vbCrLf
                    strPrint = strPrint & " Command direction     : " & strReport(6) & vbCrLf
                    strPrint = strPrint & " Command source        :" & strReport(7) & vbCrLf
                    strPrint = strPrint & " LOC fail position     : " & strReport(8) & vbCrLf
                    strPrint = strPrint & " LOC move speed(in/sec): " & lblSpdMoveLOR.Text & vbCrLf
                    strPrint = strPrint & " Emergency position(in): " & lblPositionEmg.Text & vbCrLf
                    strPrint = strPrint & " Upper travel cutoff   : " & lblCutoffUT.Text & vbCrLf
                    strPrint = strPrint & " Lower travel cutoff   : " & lblCutoffLT.Text & vbCrLf
                    strPrint = strPrint & " Seating current       : " & lblCurrentSeat.Text & vbCrLf
                    strPrint = strPrint & " Travel cutoff exceeded: " & strReport(9) & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "<- Fault Setup ->" & vbCrLf
                    strPrint = strPrint & " Following error(%)    : " & lblFollowError.Text & vbCrLf
                    strPrint = strPrint & " Fault delay(sec)      : " & lblFaultDelay.Text & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "< Fault Output Assignment >" & vbCrLf
                    strPrint = strPrint & " Overload after 1 sec  : " & strReport(10) & vbCrLf
                    strPrint = strPrint & " Watchdog timer        : " & strReport(11) & vbCrLf
                    strPrint = strPrint & " Upper travel cutoff   : " & strReport(12) & vbCrLf
                    strPrint = strPrint & " Lower travel cutoff   : " & strReport(13) & vbCrLf
                    strPrint = strPrint & " Following error       : " & strReport(14) & vbCrLf
                    strPrint = strPrint & " Heatsink overtemp.    : " & strReport(15) & vbCrLf
                    strPrint = strPrint & " Loss of LVDT feedback : " & strReport(16) & vbCrLf
                    strPrint = strPrint & " Loss of reference     : " & strReport(17) & vbCrLf

                    ' The whole page is one DrawString call at a fixed origin, with no wrapping or
                    ' line counting.
                    .Graphics.DrawString(strPrint, fntPage, Brushes.Black, 20, 30)
                    ' Requests another PrintPage call, which takes the Case 2 branch since intPage
                    ' is now 2.
                    .HasMorePages = True
                    intPage = intPage + 1

                Case 2
                    ' Page 2 takes the last values shown by btnReadFaultOc_Click and needs all
                    ' nine lstFaultOc items.
                    strPrint = strPrint & "< Fault Occurence Count >" & vbCrLf
                    strPrint = strPrint & " Last count reset      : " & lblDate.Text & " " & lblTime.Text & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(0).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(1).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(2).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(3).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(4).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(5).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(6).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(7).ToString & vbCrLf
                    strPrint = strPrint & " " & lstFaultOc.Items(8).ToString & vbCrLf
                    strPrint = strPrint & vbCrLf
                    strPrint = strPrint & "Comments:" & vbCrLf
                    strPrint = strPrint & txtComments.Text & vbCrLf
                    .Graphics.DrawString(strPrint, fntPage, Brushes.Black, 20, 50)
                    .HasMorePages = False
                    ' Resets to 1 so the next print job starts on page 1.
                    intPage = 1
            End Select
            fntPage.Dispose()
        End With
    End Sub
#End Region

    'Home tab
#Region "Home tab"
    ''' <summary>
    ''' Selecting LVDT use forces chkResZero checked and locks it. optSetting_Click re-enables it
    ''' when another home mode is chosen.
    ''' </summary>
    Private Sub optUseLVDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseLVDT.Click
        ChangeIndicator()
        optUseLVDT.BackColor = Color.Yellow
        optHomeStallLimit.BackColor = Color.Silver
        optHomeLimit.BackColor = Color.Silver
        optHomeStall.BackColor = Color.Silver
        optHomeLVDT.BackColor = Color.Silver
        With chkResZero
            .Checked = True
            .Enabled = False
            .BackColor = Color.Silver
        End With
    End Sub

    ''' <summary>
    ''' Shared click handler for the setting radio buttons. It marks the settings changed, undoes
    ''' side effects tied to the group clicked, and finally highlights the clicked button. Every
    ''' control listed is a RadioButton, so the cast at the end holds.
    ''' </summary>
    Private Sub optSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4maExt.Click, opt4maRet.Click, optFailDisengage.Click, optFailExt.Click, optFailHold.Click, optFailRet.Click, optHomeExt.Click, optHomeRet.Click, optHomeLVDT.Click, optHomeLimit.Click, optHomeStall.Click, optHomeStallLimit.Click, optFollow10v.Click, optFollow420.Click
        ChangeIndicator()
        Select Case True
            ' Matches any option inside the gpbHomeMode group box, whichever one was clicked.
            Case CType(sender, Control).Parent Is gpbHomeMode
                ' The other home modes undo what optUseLVDT_Click set.
                optUseLVDT.BackColor = Color.Silver
                optHomeStallLimit.BackColor = Color.Silver
                optHomeLimit.BackColor = Color.Silver
                optHomeStall.BackColor = Color.Silver
                optHomeLVDT.BackColor = Color.Silver
                chkResZero.Enabled = True
            Case sender Is optFollow10v, sender Is optFollow420
                ' The reference position rests at 0 under 10 V and at 818 under 4-20 mA, the only
                ' values at which hsbPositionSer_ValueChanged lets the source change again.
                With hsbPositionSer
                    .Minimum = If(optFollow10v.Checked, 0, 818)
                    .Value = .Minimum
                End With
                ' The cutoff and emergency position labels read the source too.
                hsbCutoffLT_ValueChanged(hsbCutoffLT, e)
                hsbCutoffUT_ValueChanged(hsbCutoffUT, e)
                AllPositionHsb(2)
        End Select
        ' Runs after the group reset above, so the clicked option ends up yellow and the rest of
        ' the home-mode group silver.
        CType(sender, RadioButton).BackColor = Color.Yellow
    End Sub
#End Region

    'Command tab
#Region "Command tab"

    ''' <summary>
    ''' Shared by txtStroke and txtLead; setting Handled to True drops any key KeyOK refuses.
    ''' </summary>
    Private Sub txtStroke_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStroke.KeyPress, txtLead.KeyPress
        e.Handled = Not KeyOK(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Only txtStroke is reformatted and recomputed here. txtLead gets its formatting in
    ''' txtLead_LostFocus, which WinForms raises after Leave.
    ''' </summary>
    Private Sub txtStroke_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStroke.Leave, txtLead.Leave
        If sender Is txtStroke Then
            ' DefaultScreen and OldDataDL take the stroke as "00.000"; ScaleFactor reads it.
            txtStroke.Text = Format(Val(txtStroke.Text), "00.000")
            StrokePositions()
        End If
        ChangeIndicator()
        CType(sender, TextBox).BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Normalises the lead to three decimals, for example "2.5" to "2.500". It then recomputes the
    ''' four speed scrollbars from index 1 to 4, since they depend on the lead.
    ''' </summary>
    Private Sub txtLead_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLead.LostFocus
        Dim bytIndex As Byte
        Dim sngText As Single
        sngText = Val(txtLead.Text)
        txtLead.Text = Format(sngText, "0.000")
        For bytIndex = 1 To 4
            AllSpeedHsb(bytIndex)
        Next
        gblnReset = False
        ResetColor()
        gblnReset = True
    End Sub
#End Region

    'What to do when there outstanding data 
    Private Sub srlPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles srlPort.DataReceived
        ' Raised on a serial-port worker thread, not the UI thread. It reads only when exactly
        ' ReceivedBytesThreshold bytes are buffered, so a partial reply is left for a later event.
        ' Outside version S and the monitor, any reply just sets gblnReceived; otherwise the CRC
        ' is verified.
        If srlPort.IsOpen = False Then Exit Sub
        ' Events raised for the end-of-file character are ignored; the reply is read on a Chars
        ' event.
        If e.EventType = IO.Ports.SerialData.Eof Then Exit Sub
        Dim bytCRCPos As Byte
        Dim strCRCCalc As String = ""
        If srlPort.BytesToRead <> srlPort.ReceivedBytesThreshold Then Exit Sub
        gstrRxd = srlPort.ReadExisting

        If gblnVersionS = False And gblnFromMonitor = False Then
            gblnReceived = True
            Exit Sub
        Else
            ' The last two characters are the received CRC. The CRC is computed over the text
            ' after the echoed characters; for example, a 9-character reply with gbytEcho 4 checks
            ' characters 4 to 6 against characters 7 and 8.
            bytCRCPos = gstrRxd.Length - 2
            Dim strCRCRx As String = gstrRxd.Substring(bytCRCPos, 2)
            Dim strChecked As String = gstrRxd.Substring(gbytEcho, bytCRCPos - gbytEcho)
            CRC16(strChecked, strCRCCalc)

            If strCRCRx <> strCRCCalc Then
                gblnOkCRC = False
            Else
                gblnOkCRC = True
            End If
            ' A reply has come either way. With gblnOkCRC False, WaitOKCRC counts it as a CRC
            ' failure rather than a timeout.
            gblnWaiting = False
        End If
    End Sub

    'Monitor drive tab
#Region "Monitor drive"
    ''' <summary>
    ''' Resets the displayed negative peak to zero text; the positive peak has its own button.
    ''' </summary>
    Private Sub btnResetMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMinus.Click
        lblPeakMinus.Text = "-00.00"
    End Sub

    Private Sub btnResetPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPlus.Click
        lblPeakPlus.Text = "00.00"
    End Sub
#End Region

    'Fault tab
#Region "Fault tab"
    ''' <summary>
    ''' Ticking or clearing any box in a fault-output row marks the setup unsaved; each of the eight
    ''' handlers covers one row of three boxes.
    ''' </summary>
    Private Sub chkFltOutput11_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput11.CheckStateChanged, chkFltOutput12.CheckStateChanged, chkFltOutput13.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput21_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput21.CheckStateChanged, chkFltOutput23.CheckStateChanged, chkFltOutput22.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput31_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput31.CheckStateChanged, chkFltOutput33.CheckStateChanged, chkFltOutput32.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput41_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput43.CheckStateChanged, chkFltOutput42.CheckStateChanged, chkFltOutput41.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput51_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput53.CheckStateChanged, chkFltOutput52.CheckStateChanged, chkFltOutput51.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput61_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput63.CheckStateChanged, chkFltOutput62.CheckStateChanged, chkFltOutput61.CheckStateChanged
        gblnSaved = False
    End Sub
    Private Sub chkFltOutput71_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput73.CheckStateChanged, chkFltOutput72.CheckStateChanged, chkFltOutput71.CheckStateChanged
        gblnSaved = False
    End Sub
    ''' <summary>
    ''' Last row, chkFltOutput81 to 83, printed in the report as "Loss of reference".
    ''' </summary>
    Private Sub chkFltOutput81_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput83.CheckStateChanged, chkFltOutput82.CheckStateChanged, chkFltOutput81.CheckStateChanged
        gblnSaved = False
    End Sub
#End Region

End Class
