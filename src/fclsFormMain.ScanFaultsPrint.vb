Option Compare Text
Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    'Scan start/stop buttons !!!----------------------------------------
#Region "Scan start/stop buttons!!!"
    Private Sub btnMonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonStop.Click
        'Stop monitor drive
        gblnStopped = True
    End Sub

    Private Sub btnScanStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanStart.Click
        'Scans for drives and adds their Ids to Id listbox
        Dim bytAddress As Byte
        Dim intChar As Integer
        Dim intFound As Integer
        Dim strID As String
        Dim bytFirst As Byte
        Dim bytSecond As Byte
        Dim strSend As String
        Dim strIDHex As String = ""
        Try
            ' Scanning is refused while Auto-Detect is on.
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

            lstDriveID.Items.Clear()
            lstDriveID.Refresh()
            lblNumFound.Text = ""
            lblNumFound.Refresh()

            'Open port
            If srlPort.IsOpen = False Then srlPort.Open()

            ' The firmware version is fixed when the scan starts and decides which polling scheme
            ' is used.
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
            With btnScanStop
                .Enabled = True
                .Focus()
            End With

            Cursor.Current = Cursors.WaitCursor
            gstrRxd = ""
            ' These flags are set before the first request, because DataReceived updates gblnOkCRC
            ' and gblnWaiting as replies arrive.
            gblnFromScan = True
            gblnStopped = False
            gblnOkCRC = False
            gblnWaiting = True

            Select Case gstrVersion
                Case "S"
                    bytSecond = &H3F 'Model number, unit Id
                    bytFirst = 1
                    ' With gblnVersionS True, DataReceived checks the CRC on every reply during
                    ' the scan.
                    gblnVersionS = True

                    ' S version addresses run from 1 to 50 decimal, shown as 01 to 32 hex. This
                    ' matches the 32h limit enforced when the ID is typed in.
                    For bytAddress = 1 To 50
                        gblnReceived = False
                        gstrRxd = ""
                        strID = Hex(bytAddress)
                        strID = strID.PadLeft(2, "0"c)
                        With txtIDNumber
                            .Text = strID
                            .Refresh()
                        End With

                        OmniRead(bytSecond, bytFirst, strIDHex)

                        ' A non-empty reply marks the current address as present.
                        If strIDHex <> "" Then
                            strID = Hex(bytAddress)
                            strID = strID.PadLeft(2, "0"c)
                            lstDriveID.Items.Add(strID)
                            intChar = intChar + 1
                            lblNumFound.Text = intChar.ToString
                        End If

                        ' This lets a click on the Stop button run during the loop so gblnStopped
                        ' can end the scan after the current address.
                        Application.DoEvents()
                        If gblnStopped Then Exit For
                    Next
                Case "R"
                    ' gbytEcho stays 0 unless RS232 is checked. DataReceived uses it to skip
                    ' leading reply characters.
                    gbytEcho = 0
                    If mnuRS232.Checked = True Then gbytEcho = 4
                    For bytAddress = 1 To &HF
                        gblnReceived = False
                        ' Addresses here never exceed &HF, so a single hex digit with a leading
                        ' "0" always gives two characters.
                        strID = "0" & Hex(bytAddress)

                        With txtIDNumber
                            .Text = strID
                            .Refresh()
                        End With

                        ' Each address is polled at most twice. intFound counts the attempts and
                        ' is cleared on a reply, so a drive that answers on the first try ends the
                        ' loop at once.
                        Do
                            With srlPort
                                .DiscardInBuffer()
                                .DiscardOutBuffer()
                                ' The expected reply is 5 characters plus gbytEcho leading
                                ' characters, which is 9 when RS232 is checked.
                                .ReceivedBytesThreshold = 5 + gbytEcho
                            End With

                            ' The first character is the address plus &H90, followed by "RV" and a
                            ' carriage return. For example, address 5 is sent as Chr(&H95) & "RV"
                            ' & vbCr, which is 4 characters.
                            strSend = CStr(Chr(bytAddress + &H90)) & "RV" & vbCr
                            UniRead(gblnReceived, strIDHex, strSend)

                            If gblnReceived = True Then
                                lstDriveID.Items.Add(strID)
                                intChar = intChar + 1
                                lblNumFound.Text = intChar.ToString
                                intFound = 0
                                gstrRxd = ""
                            End If
                            intFound = intFound + 1
                        Loop Until gblnReceived = True Or intFound >= 2
                        intFound = 0

                        Application.DoEvents()
                        If gblnStopped Then Exit For
                        ' Setting the counter here makes Next skip the following value. Address 9
                        ' is never polled, and 12 jumps past 13 (0D), which the ID entry check
                        ' also rejects.
                        If bytAddress = 8 Then bytAddress = 9 'serial port
                        If bytAddress = 12 Then bytAddress = 13 'printer port
                    Next bytAddress
            End Select

            ' After a scan, the first drive found becomes the current ID.
            If lstDriveID.Items.Count <> 0 Then
                txtIDNumber.Text = lstDriveID.Items(0).ToString
            End If
            If srlPort.IsOpen = True Then srlPort.Close()

            lblMainStatus.Text = "<<Scan complete."
            Cursor.Current = Cursors.Default

        Catch exp As Exception
            MainErrTrap()
        Finally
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

    Private Sub lstDriveID_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDriveID.DoubleClick
        ' Double-clicking a found ID makes it the current ID and shows it in the status bar.
        If lstDriveID.SelectedItem Is Nothing Then Exit Sub
        txtIDNumber.Text = lstDriveID.SelectedItem.ToString
        StatusBar1.Panels(2).Text = "  Current Unit ID# " & txtIDNumber.Text & "   "
    End Sub

    Private Sub txtIDNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIDNumber.Enter
        ' The ID shown on entering the box is the one Leave puts back after an empty or refused entry.
        gstrTemp = txtIDNumber.Text
    End Sub

    Private Sub txtIDNumber_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIDNumber.Leave
        'Limits ID numbers
        Dim strVersion As String = ""
        Select Case True
            Case optVersionS.Checked : strVersion = "S"
            Case optVersionR.Checked : strVersion = "R"
        End Select

        ' Upper case keeps hex letters uniform in the stored ID.
        txtIDNumber.Text = txtIDNumber.Text.ToUpper
        Dim str As String = txtIDNumber.Text

        ' An empty entry falls back to gstrTemp before any range check.
        If str = "" Then
            str = gstrTemp
            txtIDNumber.Text = gstrTemp
            txtIDNumber.BackColor = Color.White
        End If

        ' Single digits are padded, so "5" becomes "05".
        str = str.PadLeft(2, "0"c)

        Select Case strVersion
            Case "S"
                ' The ID is compared as hex, but the exception tests "99" as decimal. So "99" is
                ' accepted even though &H99 is 153.
                If Val("&H" & str) > 50R And Val(str) <> 99R Then
                    MessageBox.Show("ID number cannot exceed 32h.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    str = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub
                End If
            Case "R"
                If Val("&H" & str) > 15R Then
                    MessageBox.Show("ID number cannot exceed 0Fh.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    str = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub

                ElseIf Val("&H" & str) = 13R Then
                    MessageBox.Show("0D is reserved, select another number.", "ID number", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    str = gstrTemp
                    txtIDNumber.Text = gstrTemp
                    txtIDNumber.BackColor = Color.White
                    Exit Sub
                End If
        End Select

        txtIDNumber.Text = str
        StatusBar1.Panels(2).Text = "Current ID number:" & str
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
    Private Sub btnReadFaultOc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFaultOc.Click
        If optVersionS.Checked = False Then
            MessageBox.Show("This feature is only available with 'S' version firmware.", "Fault occurence", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Reads and displays fault occurances
        Dim bytSecond As Byte = 48 'Faults
        Dim bytFirst As Byte = 13
        Dim bytByteB As Byte
        Dim bytByteC As Byte
        Dim bytByteD As Byte
        Dim intYear As Integer
        Dim lngOcReading As Long
        Dim strReadBuffer As String = ""
        Dim strDayOfWk As String
        Dim strHour As String
        Dim strMinute As String
        Dim strOcDate As String = ""
        strDayOfWk = ""
        Try
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Communicate using the current ID number?", "Fault occurence", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If

            gblnVersionS = True
            OmniRead(bytSecond, bytFirst, strReadBuffer)

            ' The reply layout is as follows. Character 0 is the weekday, with 0 as Sunday.
            ' Character 1 is the day of the month, 3 is the month from 1 to 12, 4 and 5 are the
            ' year, 6 is the hour and 7 is the minute. Characters 8 to 25 hold nine fault counts.
            ' A reply shorter than 26 characters raises an exception that MainErrTrap handles,
            ' leaving the remaining labels unchanged.
            bytByteB = Asc(strReadBuffer.Substring(1, 1))
            bytByteC = Asc(strReadBuffer.Substring(4, 1))
            bytByteD = Asc(strReadBuffer.Substring(5, 1))

            ' The two-byte values are high byte first. For example, bytes 1 and 44 give 1 * 256 +
            ' 44 = 300.
            intYear = bytByteC * 256 + bytByteD
            strHour = Format(Asc(strReadBuffer.Substring(6, 1)), "00")
            strMinute = Format(Asc(strReadBuffer.Substring(7, 1)), "00")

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

            Select Case Asc(strReadBuffer.Substring(3, 1))
                Case 1
                    strOcDate = "January"
                Case 2
                    strOcDate = "February"
                Case 3
                    strOcDate = "March"
                Case 4
                    strOcDate = "April"
                Case 5
                    strOcDate = "May"
                Case 6
                    strOcDate = "June"
                Case 7
                    strOcDate = "July"
                Case 8
                    strOcDate = "August"
                Case 9
                    strOcDate = "September"
                Case 10
                    strOcDate = "October"
                Case 11
                    strOcDate = "November"
                Case 12
                    strOcDate = "December"
            End Select

            lblDate.Text = strDayOfWk & "  " & strOcDate & " " & CStr(bytByteB) & ", " & CStr(intYear)
            lblTime.Text = strHour & ":" & strMinute

            bytByteC = Asc(strReadBuffer.Substring(8, 1))
            bytByteD = Asc(strReadBuffer.Substring(9, 1))
            lngOcReading = bytByteC * 256 + bytByteD
            ' The list must already hold nine items, because entries 0 to 8 are replaced, not
            ' added.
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
    Private Sub btnResetFaultOc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFaultOc.Click
        If optVersionS.Checked = False Then
            MessageBox.Show("This feature is only available with version 'S' firmware .", "Fault occurence", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Resets fault occurances
        Dim bytSecond As Byte = 48 'Faults
        Dim bytFirst As Byte = 13
        Dim blnUsePrevious As Boolean = True
        Try
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Communicate using the current ID number?", "Fault occurence", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                blnUsePrevious = False
            End If

            gblnFileSave = False

            Dim strWrite As String
            Dim today As Date = Date.Now
            ' set the date in the controller before writing fault occur
            strWrite = Chr(CInt(today.DayOfWeek)) & Chr(today.Day) & vbNullChar & Chr(today.Month) &
                            CharData(today.Year) & Chr(today.Hour) & Chr(today.Minute)
            ' Padding to 26 characters with nulls fills the count fields, so writing this record
            ' sets every fault count to zero.
            strWrite = strWrite.PadRight(26, vbNullChar)

            OmniSend(bytSecond, bytFirst, strWrite)
            ' The prompt is turned off so the read-back below does not ask again. It is switched
            ' back on only if it was on when this handler started.
            mnuIDPrompt.Checked = False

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
    Private Sub docPrinter_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docPrinter.PrintPage
        ' The page number is kept between PrintPage calls. Page 2 resets it to 1 so the next print
        ' job starts on page 1.
        Static intPage As Integer = 1
        With e
            Dim Font As New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            Dim strPrint As String = ""
            ' Slots 0 to 17 are used. Slots 10 to 17 each list the outputs checked for one fault,
            ' and an unchecked row prints as empty.
            Dim strModel(17) As String
            Dim strCRLF As String = vbCrLf

            Select Case intPage
                Case 1
                    ' Under Option Compare Text, these cases also match upper-case forms such as
                    ' "8V". Any other model code leaves the model line blank.
                    Select Case gstrModel
                        Case "8"
                            strModel(0) = "SV2008-S-S"
                        Case "8v"
                            strModel(0) = "SV2008-10v"
                        Case "15"
                            strModel(0) = "SV2015-S-S"
                        Case "15v"
                            strModel(0) = "SV2015-10v"
                        Case "35"
                            strModel(0) = "SV2035-S-S"
                        Case "20"
                            strModel(0) = "SV4020-S-S"
                    End Select
                    strModel(1) = nudMPoles.Value.ToString

                    strModel(2) = If(mnuDuplex.Checked, "Enabled", "Disabled")

                    Select Case True
                        Case optHomeRet.Checked : strModel(3) = "Retract"
                        Case optHomeExt.Checked : strModel(3) = "Extend"
                    End Select

                    strModel(4) = If(chkResZero.Checked, "Disabled", "Enabled")

                    Select Case True
                        Case optHomeStall.Checked : strModel(5) = "Home to stall"
                        Case optHomeLimit.Checked : strModel(5) = "Home to limit switch"
                        Case optHomeStallLimit.Checked : strModel(5) = "Home to stall w/limit switch"
                        Case optHomeLVDT.Checked : strModel(5) = "Home using LVDT feedback"
                    End Select

                    Select Case True
                        Case opt4maRet.Checked : strModel(6) = "Retract"
                        Case opt4maExt.Checked : strModel(6) = "Extend"
                    End Select

                    Select Case True
                        Case optFollow420.Checked : strModel(7) = optFollow420.Text
                        Case optFollow10v.Checked : strModel(7) = optFollow10v.Text
                    End Select

                    ' When the 4-20 option is disabled, the command source is reported as direct
                    ' serial whatever option is checked.
                    If optFollow420.Enabled = False Then strModel(7) = "direct serial"

                    Select Case True
                        Case optFailRet.Checked : strModel(8) = "Full retract"
                        Case optFailExt.Checked : strModel(8) = "Full extend"
                        Case optFailHold.Checked : strModel(8) = "Hold position"
                        Case optFailDisengage.Checked : strModel(8) = "Disengage"
                    End Select

                    If chkTorque.Checked Then
                        strModel(9) = "go to torque mode w/warning"
                    Else
                        strModel(9) = "warning only"
                    End If

                    If chkFltOutput11.Checked Then strModel(10) = "Fault relay, "
                    If chkFltOutput12.Checked Then strModel(10) = strModel(10) & "TB2-5, "
                    If chkFltOutput13.Checked Then strModel(10) = strModel(10) & "TB2-4"
                    If chkFltOutput21.Checked Then strModel(11) = "Fault relay, "
                    If chkFltOutput22.Checked Then strModel(11) = strModel(11) & "TB2-5, "
                    If chkFltOutput23.Checked Then strModel(11) = strModel(11) & "TB2-4"
                    If chkFltOutput31.Checked Then strModel(12) = "Fault relay, "
                    If chkFltOutput32.Checked Then strModel(12) = strModel(12) & "TB2-5, "
                    If chkFltOutput33.Checked Then strModel(12) = strModel(12) & "TB2-4"
                    If chkFltOutput41.Checked Then strModel(13) = "Fault relay, "
                    If chkFltOutput42.Checked Then strModel(13) = strModel(13) & "TB2-5, "
                    If chkFltOutput43.Checked Then strModel(13) = strModel(13) & "TB2-4"
                    If chkFltOutput51.Checked Then strModel(14) = "Fault relay, "
                    If chkFltOutput52.Checked Then strModel(14) = strModel(14) & "TB2-5, "
                    If chkFltOutput53.Checked Then strModel(14) = strModel(14) & "TB2-4"
                    If chkFltOutput61.Checked Then strModel(15) = "Fault relay, "
                    If chkFltOutput62.Checked Then strModel(15) = strModel(15) & "TB2-5, "
                    If chkFltOutput63.Checked Then strModel(15) = strModel(15) & "TB2-4"
                    If chkFltOutput71.Checked Then strModel(16) = "Fault relay, "
                    If chkFltOutput72.Checked Then strModel(16) = strModel(16) & "TB2-5, "
                    If chkFltOutput73.Checked Then strModel(16) = strModel(16) & "TB2-4"
                    If chkFltOutput81.Checked Then strModel(17) = "Fault relay, "
                    If chkFltOutput82.Checked Then strModel(17) = strModel(17) & "TB2-5, "
                    If chkFltOutput83.Checked Then strModel(17) = strModel(17) & "TB2-4"


                    strPrint = "<- Unit information ->" & strCRLF
                    strPrint = strPrint & " Model number          : " & strModel(0) & strCRLF
                    strPrint = strPrint & " Firmware version      : " & lblVersion.Text & strCRLF
                    strPrint = strPrint & " Unit ID number        : " & txtIDNumber.Text & strCRLF
                    strPrint = strPrint & " Valve stroke(in)      : " & txtStroke.Text & strCRLF
                    strPrint = strPrint & " Screw lead            : " & txtLead.Text & strCRLF
                    strPrint = strPrint & " Motor poles           : " & strModel(1) & strCRLF
                    strPrint = strPrint & " Duplex operation      : " & strModel(2) & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "<- Tuning Setup ->" & strCRLF
                    strPrint = strPrint & " Extend speed(in/sec)  : " & lblSpdExt.Text & strCRLF
                    strPrint = strPrint & " Retract speed(in/sec) : " & lblSpdRet.Text & strCRLF
                    strPrint = strPrint & " Motor current(amp)    : " & lblCurrentPeak.Text & strCRLF
                    strPrint = strPrint & " Accel rate(sec)       : " & lblAccel.Text & strCRLF
                    strPrint = strPrint & " Power on delay(sec)   : " & lblPwrOnDelay.Text & strCRLF
                    strPrint = strPrint & " Prop. gain(%)         : " & lblGainProp.Text & strCRLF
                    strPrint = strPrint & " Intg. gain(%)         : " & lblGainIntg.Text & strCRLF
                    strPrint = strPrint & " Derv. gain(%)         : " & lblGainDerv.Text & strCRLF
                    strPrint = strPrint & " Gain scaling(%)       : " & lblGainScale.Text & strCRLF
                    strPrint = strPrint & " Deadband((+/-)%)      : " & lblDeadband.Text & strCRLF
                    strPrint = strPrint & " Offset((+/-)%)        : " & lblOffset.Text & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "<- Home Setup ->" & strCRLF
                    strPrint = strPrint & " Home direction        : " & strModel(3) & strCRLF
                    strPrint = strPrint & " Home offset(in)       : " & lblOffsetHome.Text & strCRLF
                    strPrint = strPrint & " Use resolver 0 offset : " & strModel(4) & strCRLF
                    strPrint = strPrint & " Home mode             : " & strModel(5) & strCRLF
                    strPrint = strPrint & " Home current(amp)     : " & lblCurrentHome.Text & strCRLF
                    strPrint = strPrint & " Home speed(in/sec)    : " & lblSpdHome.Text & strCRLF
                    strPrint = strPrint & " LVDT retract position : " & lblPositionRet.Text & strCRLF
                    strPrint = strPrint & " LVDT extend position  : " & lblPositionExt.Text & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "<- Command Setup ->" & strCRLF
                    strPrint = strPrint & " Command direction     : " & strModel(6) & strCRLF
                    strPrint = strPrint & " Command source        :" & strModel(7) & strCRLF
                    strPrint = strPrint & " LOC fail position     : " & strModel(8) & strCRLF
                    strPrint = strPrint & " LOC move speed(in/sec): " & lblSpdMoveLOR.Text & strCRLF
                    strPrint = strPrint & " Emergency position(in): " & lblPositionEmg.Text & strCRLF
                    strPrint = strPrint & " Upper travel cutoff   : " & lblCutoffUT.Text & strCRLF
                    strPrint = strPrint & " Lower travel cutoff   : " & lblCutoffLT.Text & strCRLF
                    strPrint = strPrint & " Seating current       : " & lblCurrentSeat.Text & strCRLF
                    strPrint = strPrint & " Travel cutoff exceeded: " & strModel(9) & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "<- Fault Setup ->" & strCRLF
                    strPrint = strPrint & " Following error(%)    : " & lblFollowError.Text & strCRLF
                    strPrint = strPrint & " Fault delay(sec)      : " & lblFaultDelay.Text & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "< Fault Output Assignment >" & strCRLF
                    strPrint = strPrint & " Overload after 1 sec  : " & strModel(10) & strCRLF
                    strPrint = strPrint & " Watchdog timer        : " & strModel(11) & strCRLF
                    strPrint = strPrint & " Upper travel cutoff   : " & strModel(12) & strCRLF
                    strPrint = strPrint & " Lower travel cutoff   : " & strModel(13) & strCRLF
                    strPrint = strPrint & " Following error       : " & strModel(14) & strCRLF
                    strPrint = strPrint & " Heatsink overtemp.    : " & strModel(15) & strCRLF
                    strPrint = strPrint & " Loss of LVDT feedback : " & strModel(16) & strCRLF
                    strPrint = strPrint & " Loss of reference     : " & strModel(17) & strCRLF

                    .Graphics.DrawString(strPrint, Font, Brushes.Black, 20, 30)
                    ' Page 1 asks for a second page, which prints the fault counts and comments.
                    .HasMorePages = True
                    intPage = intPage + 1

                Case 2
                    strPrint = strPrint & "< Fault Occurence Count >" & strCRLF
                    ' The reset date and counts come from the labels as last read, not from the
                    ' drive at print time.
                    strPrint = strPrint & " Last count reset      : " & lblDate.Text & " " & lblTime.Text & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(0).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(1).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(2).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(3).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(4).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(5).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(6).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(7).ToString & strCRLF
                    strPrint = strPrint & " " & lstFaultOc.Items(8).ToString & strCRLF
                    strPrint = strPrint & strCRLF
                    strPrint = strPrint & "Comments:" & strCRLF
                    strPrint = strPrint & txtComments.Text & strCRLF
                    .Graphics.DrawString(strPrint, Font, Brushes.Black, 20, 50)
                    .HasMorePages = False
                    intPage = 1
            End Select
            Font.Dispose()
        End With
    End Sub
#End Region

    'Home tab
#Region "Home tab"
    Private Sub optUseLVDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseLVDT.Click
        ChangeIndicator()
        optUseLVDT.BackColor = Color.Yellow
        optHomeStallLimit.BackColor = Color.Silver
        optHomeLimit.BackColor = Color.Silver
        optHomeStall.BackColor = Color.Silver
        optHomeLVDT.BackColor = Color.Silver
        ' Using LVDT forces resolver zero offset on and locks it, so the printed report shows it
        ' as disabled.
        With chkResZero
            .Checked = True
            .Enabled = False
            .BackColor = Color.Silver
        End With
    End Sub

    Private Sub opt4maExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4maExt.Click, opt4maRet.Click, optFailDisengage.Click, optFailExt.Click, optFailHold.Click, optFailRet.Click, optHomeExt.Click, optHomeRet.Click, optHomeLVDT.Click, optHomeLimit.Click, optHomeStall.Click, optHomeStallLimit.Click, optFollow10v.Click, optFollow420.Click
        ChangeIndicator()
        Select Case True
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
        CType(sender, RadioButton).BackColor = Color.Yellow
    End Sub
#End Region

    'Command tab
#Region "Command tab"

    Private Sub txtStroke_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStroke.KeyPress, txtLead.KeyPress
        e.Handled = Not KeyOK(Asc(e.KeyChar))
    End Sub

    Private Sub txtStroke_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStroke.Leave, txtLead.Leave
        If sender Is txtStroke Then
            ' DefaultScreen and OldDataDL take the stroke as "00.000"; ScaleFactor reads it.
            txtStroke.Text = Format(Val(txtStroke.Text), "00.000")
            StrokePositions()
        End If
        ChangeIndicator()
        CType(sender, TextBox).BackColor = Color.Yellow
    End Sub

    Private Sub txtLead_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLead.LostFocus
        Dim bytAddress As Byte
        Dim sngText As Single
        ' Val reads a non-numeric entry as 0, so "abc" becomes "0.000" and "0.2" becomes "0.200".
        sngText = CSng(Val(txtLead.Text))
        txtLead.Text = Format(sngText, "0.000")
        ' The four speed settings depend on the lead and are recomputed after every edit.
        For bytAddress = 1 To 4
            AllSpeedHsb(bytAddress)
        Next
        ' ResetColor runs with gblnReset False, and the flag is left True afterward.
        gblnReset = False
        ResetColor()
        gblnReset = True
    End Sub
#End Region

    'What to do when there outstanding data 
    Private Sub srlPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles srlPort.DataReceived
        ' SerialPort raises DataReceived on a worker thread, not the UI thread. This handler only
        ' sets the shared flags and gstrRxd that the polling code reads.
        If srlPort.IsOpen = False Then Exit Sub
        If e.EventType = IO.Ports.SerialData.Eof Then Exit Sub
        Dim bytCRC As Byte
        Dim strCkLo As String = ""
        ' The reply is handled only when the buffered byte count equals ReceivedBytesThreshold
        ' exactly. A shorter or longer buffer is left unread here, so the expected reply length
        ' must be set in the threshold before each request.
        If srlPort.BytesToRead <> srlPort.ReceivedBytesThreshold Then Exit Sub
        gstrRxd = srlPort.ReadExisting

        ' Without S version framing and outside the monitor, no CRC is checked. Any reply of the
        ' threshold length counts as a drive answering.
        If gblnVersionS = False And gblnFromMonitor = False Then
            gblnReceived = True
            Exit Sub
        Else
            ' The last two characters of the reply are the CRC. The checked text starts after the
            ' first gbytEcho characters and stops before the CRC. For example, with a threshold of
            ' 9 and gbytEcho 4, the CRC is at positions 7 to 8 and characters 4 to 6 are checked.
            bytCRC = CByte(gstrRxd.Length - 2)
            Dim strCkHi As String = gstrRxd.Substring(bytCRC, 2)
            Dim strString As String = gstrRxd.Substring(0 + gbytEcho, bytCRC - gbytEcho)
            CRC16(strString, strCkLo)

            If strCkHi <> strCkLo Then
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
    Private Sub btnResetMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMinus.Click
        ' These reset the displayed peak values only, not anything stored in the drive.
        lblPeakMinus.Text = "-00.00"
    End Sub

    Private Sub btnResetPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPlus.Click
        lblPeakPlus.Text = "00.00"
    End Sub
#End Region

    'Fault tab
#Region "Fault tab"
    Private Sub chkFltOutput11_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput11.CheckStateChanged, chkFltOutput12.CheckStateChanged, chkFltOutput13.CheckStateChanged
        ' Any change to a fault output assignment marks the setup as unsaved.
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
    Private Sub chkFltOutput81_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFltOutput83.CheckStateChanged, chkFltOutput82.CheckStateChanged, chkFltOutput81.CheckStateChanged
        gblnSaved = False
    End Sub
#End Region

End Class
