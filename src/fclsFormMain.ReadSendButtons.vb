Option Compare Text

Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO.Ports
Imports System.Math
Imports System.Threading

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    Private Sub btnReadLVDTExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadLVDTExt.Click

        'LVDT extension reading, step response testing of R420's only
        'Retract parameter required but need not be set in R420
        Dim blnContinue As Boolean = True, bytCount As Byte = 0, bytLVL As Byte, bytMSB As Byte, bytLSB As Byte, dblDelay As Double, strRxd As String = ""
        Dim bytRegister As Byte, intRemoteID As Integer, strCommand As String
        Try

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
                ' CommSetup leaves a two-character gstrVersion. The first character is shown in
                ' lblVersion and the second ("R" or "S") picks the protocol below, so a shorter
                ' string throws into MainErrTrap.
                lblVersion.Text = gstrVersion.Substring(0, 1)
                gstrVersion = gstrVersion.Substring(1, 1)
                Select Case gstrVersion
                    Case "R"
                        optVersionR.Checked = True
                    Case "S"
                        optVersionS.Checked = True
                End Select
            Else
                ' With auto-detect off, the protocol comes from the radio buttons, and ScaleFactor
                ' runs only on this branch.
                If srlPort.IsOpen = False Then srlPort.Open()   'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True                                'sensor version of this routine to the base series
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False

            With lblPositionExt
                .BackColor = Color.Blue   '
                .ForeColor = Color.White  'Flash label as an indicator of transmit and await receive phase
                ' Refresh paints now. The busy-wait loops below block the message loop, so without
                ' it the transmit colour would not appear until the handler ends.
                .Refresh()                '
            End With

            Select Case gstrVersion
                Case "S"

                    '******************** R420/SR430 protocol, single byte extend/retract command, consecutive byte reading *****************

                    'LVDT test values should read 0000 as retracted and b000 as fully extended

                    bytLVL = &H80   ' Linear displacement command
                    bytRegister = 1 ' Extend parameter
                    gblnVersionS = True

                    strRxd = "RE"

                    OmniSend(bytLVL, bytRegister, strRxd)
                    ' A failed CRC exits before the read, leaving the label in its transmit
                    ' colours.
                    If gblnOkCRC = False Then Exit Sub

                    strRxd = ""

                    ' DateAndTime.Timer counts seconds since midnight, with fractions. This spins
                    ' the UI thread for 0.2 s between the send and the read. At midnight Timer
                    ' starts again from 0, which also ends the wait.
                    dblDelay = DateAndTime.Timer + 0.2
                    Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                        '-------------------------------- time-out delay -------------
                    Loop

                    ' OmniRead takes the register number first, here 36. The variable names swap
                    ' roles from the OmniSend call above, where bytLVL held &H80.
                    bytLVL = 36            'Continuous read of retraction, extension LVDT register
                    OmniRead(bytLVL, bytRegister, strRxd)

                    gblnNeeded = False

                Case "R"

                    '************************* R90/Slave, single multiple byte extend/retract command, single byte reading ******************

                    'LVDT test values should read f000 as fully retracted (in the 1 revolution residence)
                    '     and 0000 read as fully extended through the (4 to 5 revolution) range 

                    intRemoteID = Val("&H" + txtIDNumber.Text) + 144

                    ' The address byte is the hex ID from the text box plus 144. For example, ID
                    ' "0A" gives 10 + 144 = 154, so Chr(154) leads the frame, followed by the two
                    ' command letters and a carriage return, four bytes in all.
                    strCommand = Chr(intRemoteID) + "RH" + Chr(13)
                    gblnVersionS = False

                    gbytEcho = 0
                    ' 4 bytes are allowed for the echo only when the RS232 menu item is checked;
                    ' otherwise the threshold counts the reply alone.
                    If mnuRS232.Checked Then gbytEcho = 4
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                    End With

                    srlPort.Write(strCommand)

                    ' The delay is measured from the end of transmission, not from the Write call,
                    ' because Write returns while bytes are still queued.
                    Do Until srlPort.BytesToWrite = 0
                        '--------------------------- Waiting for dump to RS232 ------------
                    Loop

                    dblDelay = DateAndTime.Timer + 0.2
                    Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                        '-------------------------------- time-out delay -------------
                    Loop

                    ' Buffers are cleared again after the wait so that nothing returned for the RH
                    ' command is taken as the reply to SH.
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        ' The extra 4 bytes when RS232 is checked equal the length of the
                        ' four-byte command frame. The threshold is the 5-byte reply plus that
                        ' many.
                        .ReceivedBytesThreshold = 5 + gbytEcho
                    End With

                    strCommand = Chr(intRemoteID) + "SH" + Chr(13)
                    UniRead(gblnReceived, strRxd, strCommand)
                    If gblnReceived = False Then
                        MessageBox.Show("Unit is not responding.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' In the R reply the two data bytes sit at offsets 2 and 3. The S path leaves
                    ' bytCount at 0, so its data starts at offset 0.
                    bytCount = 2

            End Select

            ' If nothing was received, bytMSB and bytLSB both keep their default of 0. The bar is
            ' then set to 0 and the blank-register message is not shown.
            If strRxd <> "" Then
                bytMSB = Asc(strRxd.Substring(bytCount, 1))
                bytLSB = Asc(strRxd.Substring(bytCount + 1, 1))
            End If

            ' An MSB of &HF or less caps the value at 15 * 256 + 255 = 4095. For example, MSB &H0B
            ' and LSB &H00 give 2816.
            If bytMSB <= &HF Then                   'This allows for approx. 35 - 40% saturation of LVDT extended through first revolution     
                hsbPositionExt.Value = bytMSB * 256 + bytLSB
            Else
                MessageBox.Show("Position data register is blank.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            With lblPositionExt
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With


        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub

    Private Sub btnReadLVDTRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadLVDTRet.Click

        'LVDT retraction reading, step response testing of R420/SR430 range only 
        'Extend parameter need not be set in unit, retract parameter required
        Dim blnContinue As Boolean = True, bytCount As Byte = 0, bytLVL As Byte, bytMSB As Byte
        Dim bytLSB As Byte, dblDelay As Double, strRxd As String = ""
        Dim bytRegister As Byte, intRemoteID As Integer, strCommand As String
        Try

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
                lblVersion.Text = gstrVersion.Substring(0, 1)
                gstrVersion = gstrVersion.Substring(1, 1)
                Select Case gstrVersion
                    Case "R"
                        optVersionR.Checked = True
                    Case "S"
                        optVersionS.Checked = True
                End Select
            Else
                If srlPort.IsOpen = False Then srlPort.Open()   'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True                                'sensor version of this routine to the base series
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False

            With lblPositionRet
                .BackColor = Color.Blue   '
                .ForeColor = Color.White  'Flash label as an indicator of transmit and await receive phase
                .Refresh()                '
            End With

            Select Case gstrVersion
                Case "S"

                    '******************** R420/SR430 protocol, single byte extend/retract command, consecutive byte reading ****************

                    'LVDT test values should read fxxx as retracted and 0 as fully extended

                    bytLVL = &H80   ' Linear displacement command
                    bytRegister = 1 ' Extend parameter
                    gblnVersionS = True

                    strRxd = "RR"

                    OmniSend(bytLVL, bytRegister, strRxd)
                    If gblnOkCRC = False Then Exit Sub

                    strRxd = ""

                    dblDelay = DateAndTime.Timer + 0.2
                    Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                        '-------------------------------- time-out delay -------------
                    Loop

                    bytLVL = 35            'Continuous read of retraction value register only
                    OmniRead(bytLVL, bytRegister, strRxd)

                    gblnNeeded = False

                Case "R"

                    '***************** R90/Slave, single multiple byte extend/retract command, single byte reading **************************

                    'LVDT test values should read 0000 as fully retracted (in the 1 revolution residence)
                    '		and f000 as fully extended 

                    intRemoteID = Val("&H" + txtIDNumber.Text) + 144

                    strCommand = Chr(intRemoteID) + "RL" + Chr(13)
                    gblnVersionS = False

                    gbytEcho = 0
                    If mnuRS232.Checked Then gbytEcho = 4
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                    End With

                    srlPort.Write(strCommand)

                    Do Until srlPort.BytesToWrite = 0
                        '--------------------------- Waiting for dump to RS232 ------------
                    Loop

                    dblDelay = DateAndTime.Timer + 0.2
                    Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                        '-------------------------------- time-out delay -------------
                    Loop

                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        .ReceivedBytesThreshold = 5 + gbytEcho
                    End With

                    strCommand = Chr(intRemoteID) + "SL" + Chr(13)
                    UniRead(gblnReceived, strRxd, strCommand)
                    If gblnReceived = False Then
                        MessageBox.Show("Unit is not responding.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    bytCount = 2

            End Select

            If strRxd <> "" Then
                bytMSB = Asc(strRxd.Substring(bytCount, 1))
                bytLSB = Asc(strRxd.Substring(bytCount + 1, 1))
            End If

            If bytMSB <= &HF Then                   'This allows for approx. 35 - 40% saturation of LVDT extended through first revolution   
                hsbPositionRet.Value = bytMSB * 256 + bytLSB
            Else
                MessageBox.Show("Position data register is blank.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            With lblPositionRet
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With

        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub

    Private Sub btnReadPosRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadPosRet.Click

        'Position sensor reading, step response testing of R420 only

        Dim blnContinue As Boolean = True, bytCount As Byte = 0, bytMSB As Byte, bytLSB As Byte, strRxd As String = ""
        Dim bytCmd As Byte, bytRegister As Byte, strCommand As String
        Try

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    lblVersion.Text = gstrVersion.Substring(0, 1)
                    gstrVersion = gstrVersion.Substring(1, 1)
                    Select Case gstrVersion
                        Case "R"
                            optVersionR.Checked = True
                        Case "S"
                            optVersionS.Checked = True
                    End Select
                End If
            Else
                If srlPort.IsOpen = False Then srlPort.Open()   'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True                                'sensor version of this routine to the base series
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False

            With lblPositionRet
                .BackColor = Color.Blue   '
                .ForeColor = Color.White  'Flash label as an indicator of transmit and await receive phase
                .Refresh()                '
            End With

            Select Case gstrVersion
                Case "S"

                    '********************** R420/SR430 protocol, reading extend and retract LVDT registers on R420 ******************

                    'Position sensor values should read 1's [ x - xxx ] at 0 degree position approx.

                    bytRegister = 35        'Retraction LVDT value register
                    bytCmd = 1
                    gblnVersionS = True
                    OmniRead(bytRegister, bytCmd, strRxd)

                    'Extension value register should read a 0 

                Case "R"

                    '********************** R90/Slave, reading position value from sensor  ****************

                    'Position sensor values should read 1's [ x - xx ] at 0 degree rotary position approx.

                    strCommand = Chr(Val("&H" + txtIDNumber.Text) + 144) + "SL" + Chr(13)
                    gbytEcho = 0
                    If mnuRS232.Checked Then gbytEcho = 4

                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        .ReceivedBytesThreshold = 5 + gbytEcho
                    End With

                    ' gblnReceived is not checked here. A failed read shows up only through an
                    ' empty strRxd below.
                    UniRead(gblnReceived, strRxd, strCommand)

                    bytCount = 2

            End Select

            gblnNeeded = False

            If strRxd <> "" Then
                bytMSB = Asc(strRxd.Substring(bytCount, 1))
                bytLSB = Asc(strRxd.Substring(bytCount + 1, 1))
                ' This handler has no &HF check. A value outside the bar's Minimum to Maximum
                ' raises an exception that is handled by MainErrTrap.
                hsbPositionRet.Value = bytMSB * 256 + bytLSB
            Else
                MessageBox.Show("Position data register blank.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If srlPort.IsOpen Then srlPort.Close()

            With lblPositionRet
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With

        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub

    Private Sub btnReadRefSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadRefSource.Click

        'Reading position command sent from controller or other device over RS232 if not programmed in v. R420.or Reading the target position on either unit
        Dim blnContinue As Boolean = True, bytLVL As Byte, bytMSB As Byte, bytLSB As Byte, strRxd As String = "", intVal As Integer
        Dim bytRegister As Byte, strCommand As String

        Try

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    lblVersion.Text = gstrVersion.Substring(0, 1)
                    gstrVersion = gstrVersion.Substring(1, 1)
                    Select Case gstrVersion
                        Case "R"
                            optVersionR.Checked = True
                        Case "S"
                            optVersionS.Checked = True
                    End Select
                End If
            Else
                If srlPort.IsOpen = False Then srlPort.Open()   'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True                                'sensor version of this routine to the base series
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False

            'Position sensor values should read 1's [ xxx ] at 0 degree rotary command position approx.

            Select Case gstrVersion

                Case "S"

                    '************************ R420/SR430 mode, reading commanded position value **********************

                    bytRegister = 29   'Present rotary postion register
                    bytLVL = 1
                    gblnVersionS = True

                    OmniRead(bytRegister, bytLVL, strRxd)
                    ' With no data the handler returns before touching the bar, and lblPositionSer
                    ' keeps its current colour.
                    If strRxd = "" Then Exit Sub

                    bytMSB = Asc(strRxd.Substring(0, 1))
                    bytLSB = Asc(strRxd.Substring(1, 1))

                    intVal = bytMSB * 256 + bytLSB

                    ' Any reading below 819, including 0, is shown as 818, so the bar never goes
                    ' lower on this path.
                    If intVal < 819 Then
                        hsbPositionSer.Value = 818
                    Else
                        hsbPositionSer.Value = bytMSB * 256 + bytLSB
                    End If

                    lblPositionSer.BackColor = Color.White

                Case "R"

                    '************************ R90/Slave, reading position of remote slave ***********************

                    strCommand = Chr(Val("&H" + txtIDNumber.Text) + 144) + "SS" + Chr(13)
                    gbytEcho = 0
                    If mnuRS232.Checked Then gbytEcho = 4

                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        ' The 7-byte reply carries its four digits at offsets 2 to 5.
                        .ReceivedBytesThreshold = 7 + gbytEcho  '4 digit response from unit
                    End With

                    UniRead(gblnReceived, strRxd, strCommand)
                    If gblnReceived = False Then
                        MessageBox.Show("Unit is not responding.", "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' The four digits at offset 2 are read as decimal, since there is no "&H"
                    ' prefix; "1234" gives 1234. A zero reading shows as 818 only when
                    ' optFollow420 is checked.
                    If optFollow420.Checked And Val(strRxd.Substring(2, 4)) = 0 Then
                        hsbPositionSer.Value = 818
                    Else
                        hsbPositionSer.Value = Val(strRxd.Substring(2, 4))
                    End If

            End Select

        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Dim blnContinue As Boolean = True, strCmmd As String = "", strBuffer As String
        Dim bytRegister As Byte, bytLowDigit As Byte, bytUnibyte As Byte
        Dim bytOption As Byte, intCount As Integer, strCharID As String, strCommand As String
        Dim intRemoteID As Integer, dblDelay As Double

        Try

            If mnuIDPrompt.Checked Then
                If MessageBox.Show("Communicate using the current ID number?", "Download Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                Refresh()
            End If

            Cursor.Current = Cursors.WaitCursor

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    lblVersion.Text = gstrVersion.Substring(0, 1)
                    gstrVersion = gstrVersion.Substring(1, 1)
                    Select Case gstrVersion
                        Case "R"
                            optVersionR.Checked = True
                        Case "S"
                            optVersionS.Checked = True
                    End Select
                End If
            Else
                If srlPort.IsOpen = False Then srlPort.Open() 'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ' This threshold is set only when auto-detect is off; the R path then sets its own
                ' values per read.
                srlPort.ReceivedBytesThreshold = 256
                ScaleFactor()
            End If

            Select Case gstrVersion

                Case "S"

                    'Data string download of R420/SR430 to remote or local . . .

                    bytOption = &H0
                    bytRegister = 35
                    gblnVersionS = True             '+128 offset counter removed to specific command strings

                    ' DataDownload fills strCmmd, which is sent as a single OmniSend with option 0
                    ' and register 35. This path has no read-back step.
                    DataDownload(strCmmd)

                    OmniSend(bytOption, bytRegister, strCmmd)

                    'New parameter message expires automatically with computer shutdown of set-up wizard

                    ResetColor()

                Case "R"

                    'Discrete data byte download of R420/SR430 to slave through RS232 . . .

                    'Parameter load from form controls or popup message code goes here on older base series

                    intRemoteID = Val("&H" + txtIDNumber.Text) + 144

                    ' These two calls must fill gstrPar and gbytParLen for indexes 1 to 29 before
                    ' any of the loops below use them.
                    PCodeLoad()
                    OldDataDL()

                    gbytEcho = 0
                    If mnuRS232.Checked Then gbytEcho = 4
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                    End With

                    gblnVersionS = False

                    ' Each parameter is written as address + gstrPar entry + CR, with a 50 ms gap
                    ' after the buffer empties. The bar is stepped 29 times, so its Maximum must
                    ' be at least 29.
                    For intCount = 1 To 29

                        'Download block

                        With lblMainStatus
                            .Text = " Downloading. . . Parameter  (" & intCount.ToString & ")"
                            .Refresh()
                        End With

                        strCommand = Chr(intRemoteID) + gstrPar(intCount) + Chr(13)

                        srlPort.Write(strCommand)

                        Do Until srlPort.BytesToWrite = 0
                            '--------------------------- Waiting for dump to RS232 ------------
                        Loop

                        dblDelay = DateAndTime.Timer + 0.05
                        Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                            '-------------------------------- time-out delay -------------
                        Loop

                        pgbCommStatus.Value += 1

                    Next

                    pgbCommStatus.Value = 0

                    ' Entries 21 to 29 are rewritten in place into the form the verify reads
                    ' compare against. The originals are not kept, so this must run after the
                    ' write loop. For entry 22 with third char &H83 and fourth char 2, the result
                    ' is the two letters + "3" + "2".
                    For intCount = 21 To 29
                        strBuffer = gstrPar(intCount).Substring(0, 2)
                        bytUnibyte = Asc(gstrPar(intCount).Substring(2, 1))
                        ' The third character must be at least &H80. A smaller value overflows the
                        ' Byte, and the exception ends the download through MainErrTrap.
                        bytUnibyte -= &H80
                        Select Case intCount
                            Case 21
                                ' Entry 21 keeps only three characters; its fourth character is
                                ' dropped.
                                gstrPar(intCount) = strBuffer + Chr(bytUnibyte)
                            Case 22, 23, 24
                                ' Adding 48 turns the values 0 to 9 into the ASCII digits "0" to
                                ' "9".
                                bytLowDigit = Asc(gstrPar(intCount).Substring(3, 1)) + 48
                                bytUnibyte += 48
                                gstrPar(intCount) = strBuffer + Chr(bytUnibyte) + Chr(bytLowDigit)
                            Case 25 To 29
                                strCharID = gstrPar(intCount).Substring(3, 1)
                                gstrPar(intCount) = strBuffer + Chr(bytUnibyte) + strCharID
                        End Select
                    Next

                    gblnReceived = False

                    'Parameter verify block, note: returned data strings do not contain CR
                    '       the -0- value reading on the sensor position RG is not returned

                    For intCount = 1 To 29

                        With lblMainStatus
                            .Text = " Verifying. . . Parameter  (" & intCount.ToString & ")"
                            .Refresh()
                        End With

                        With srlPort
                            .DiscardInBuffer()
                            .DiscardOutBuffer()
                            ' gbytParLen is indexed like gstrPar, 1 to 29, and must be filled
                            ' before this loop together with the echo allowance.
                            .ReceivedBytesThreshold = gbytParLen(intCount) + gbytEcho     '5 digit response if divergence command is not sent from the controller
                        End With                                                          'set to 1 byte for all older non -S- versions of D-R connected directly

                        strBuffer = gstrPar(intCount).Substring(0, 2)
                        ' The read-back command reuses the first two characters of each parameter
                        ' string as its command letters.
                        strCommand = Chr(intRemoteID) + strBuffer + Chr(13)

                        UniRead(gblnReceived, strCmmd, strCommand)
                        If gblnReceived = False Then
                            pgbCommStatus.Value = 0
                            lblMainStatus.Text = " Communication error."
                            If srlPort.IsOpen Then srlPort.Close()
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If

                        gblnReceived = False
                        ' Compared byte for byte, whatever Option Compare Text says.
                        If String.CompareOrdinal(strCmmd, gstrPar(intCount)) <> 0 Then
                            MessageBox.Show("Verify error.", "Communication error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If srlPort.IsOpen Then srlPort.Close()
                            pgbCommStatus.Value = 0
                            lblMainStatus.Text = " Verify error, Parameter  (" & intCount.ToString & ")"
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If

                        pgbCommStatus.Value += 1

                    Next

                    pgbCommStatus.Value = 0

                    ' The arrays are erased only after every parameter verifies. The exits above
                    ' leave them as rewritten by the entries 21 to 29 loop.
                    Erase gstrPar
                    Erase gbytParLen

            End Select

            If srlPort.IsOpen Then srlPort.Close()

            ' These closing steps run for both protocols once the selected path finishes without
            ' an early exit.
            ResetColor()
            lblMainStatus.Text = " Download complete."
            lblFileStatus.ForeColor = Color.Black

            Cursor.Current = Cursors.Default

        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub

    Private Sub btnSendIDNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendIDNum.Click

        'Download ID number taken from the inserted text box located at the top of the set-up wizard

        Dim blnContinue As Boolean = True, strIDText As String, strIDChar As String, strCommand As String = ""
        Dim bytRegister As Byte, dblDelay As Double
        Dim bytOption As Byte

        Dim strCmmd As String

        Try

            If mnuIDPrompt.Checked Then
                ' The single-unit warning appears only when mnuIDPrompt is checked.
                If MessageBox.Show("Verify connection to a SINGLE UNIT ONLY.", "Read ID number", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then Exit Sub
                Refresh()
            End If

            If mnuAutoDetect.Checked Then
                CommSetup(blnContinue)
                If blnContinue = False Then
                    If srlPort.IsOpen Then srlPort.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    lblVersion.Text = gstrVersion.Substring(0, 1)
                    gstrVersion = gstrVersion.Substring(1, 1)
                    Select Case gstrVersion
                        Case "R"
                            optVersionR.Checked = True
                        Case "S"
                            optVersionS.Checked = True
                    End Select
                End If
            Else
                If srlPort.IsOpen = False Then srlPort.Open() 'Reserving this block until after CommSetup to allow porting the supplemental
                Select Case True
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                srlPort.ReceivedBytesThreshold = 256
                ScaleFactor()
            End If

            strIDText = txtIDNumber.Text
            ' The typed hex ID is sent as one raw byte; for example, "1F" becomes Chr(31).
            strIDChar = Chr(Val("&H" + txtIDNumber.Text))

            gstrRxd = ""
            gblnReceived = False

            With txtIDNumber
                .BackColor = Color.Black    '
                .ForeColor = Color.White    'Flash label as an indicator of transmit and await receive phase
                .Refresh()                  '
            End With

            Select Case gstrVersion
                Case "S"

                    bytRegister = &H3E      'Remote ID number to send value
                    bytOption = &H1
                    gblnVersionS = True

                    ' For the S protocol the payload is a zero byte followed by the raw ID byte.
                    strCommand = Chr(&H0) + strIDChar

                    OmniSend(bytRegister, bytOption, strCommand)

                Case "R"

                    gbytEcho = 0
                    If mnuRS232.Checked Then gbytEcho = 4
                    gblnVersionS = False
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                    End With

                    ' This frame goes to the fixed address &H99 rather than the ID-derived one;
                    ' the prompt at the top asks for one connected unit only.
                    strCmmd = Chr(&H99) + "ID" + strIDChar + Chr(13)

                    srlPort.Write(strCmmd)

                    Do Until srlPort.BytesToWrite = 0
                        '--------------------------- Waiting for dump to RS232 ------------
                    Loop

                    dblDelay = DateAndTime.Timer + 0.2
                    Do Until DateAndTime.Timer > dblDelay Or DateAndTime.Timer < dblDelay - 1
                        '-------------------------------- time-out delay -------------
                    Loop

                    'Verify block

                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        ' The reply is 4 bytes, plus the echo allowance when RS232 is checked.
                        .ReceivedBytesThreshold = 4 + gbytEcho
                    End With

                    strCmmd = Chr(&H99) + "ID" + Chr(13)  'Retrieval of single byte signalling ID is correct

                    UniRead(gblnReceived, strCommand, strCmmd)
                    If gblnReceived = False Then
                        With txtIDNumber
                            .BackColor = Color.White
                            .ForeColor = Color.Black
                        End With
                        Exit Sub
                    End If

                    ' The ID byte is at offset 2 of the reply. Hex gives no leading zero, so 10
                    ' becomes "A" and is padded to "0A". Under Option Compare Text "0a" in the box
                    ' matches, but a one-digit entry "A" does not.
                    strCommand = Hex(Asc(strCommand.Substring(2, 1)))
                    strCommand = strCommand.PadLeft(2, "0")

                    ' On a mismatch the text box is restored to the typed ID and the status panel
                    ' is left unchanged.
                    If strCommand <> strIDText Then       'Case of possible error due to RS232 internal errors (locally cross the sensor output leads)
                        MessageBox.Show("Verify error.", "Download failure", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If srlPort.IsOpen Then srlPort.Close()
                        With txtIDNumber
                            .Text = strIDText
                            .BackColor = Color.White
                            .ForeColor = Color.Black
                        End With
                        lblMainStatus.Text = " Download failure."
                        Exit Sub
                    End If

            End Select

            If srlPort.IsOpen Then srlPort.Close()

            With txtIDNumber
                .Text = strIDText
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With

            ' The status panel shows the new ID only on the success path. For the S protocol that
            ' path has no read-back.
            sbpPanel2.Text = "  Current Unit ID# " + strIDText + "  "
            lblMainStatus.Text = " Download complete."

        Catch exErr As Exception

            MainErrTrap()

        End Try

    End Sub
End Class
