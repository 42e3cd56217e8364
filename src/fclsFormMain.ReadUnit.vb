' Fills the main form's setting controls from parameter data read from a connected positioner, and
' handles three toolbar reads: all parameters, the unit ID and version, and the extend position.
' Each button handler first sets up the serial link, either through CommSetup auto-detection or by
' opening srlPort and taking the version from the option buttons. It then branches on gstrVersion:
' "S" units are read in one call to OmniRead, while "R" units are polled one command at a time
' through UniRead. For "R" units, the replies are left in the shared gstrPar array, and OldDataUL
' decodes them into the controls. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form


#Region " Code to Read Unit "

    ''' <summary>
    ''' Decodes the replies held in gstrPar(1) to gstrPar(32) after the "R" read loop has replaced
    ''' each request with its reply. Most fields skip the first two characters of the reply. Slider
    ''' assignments throw if a decoded value falls outside the slider's range; when called from
    ''' btnRead_Click, that exception reaches its Catch.
    ''' </summary>
    Public Sub OldDataUL()
        'this routine uploads data to a Positioner Revision R or earlier

        Dim bytTemp, bytTemp1, bytTemp2 As Byte
        Dim iTemp As Integer
        Dim strTemp, strTemp1 As String

        'first fix non-blank values in case numbers
        strTemp = gstrPar(15).Substring(2, 5)
        strTemp1 = gstrPar(16).Substring(2, 4)

        txtStroke.Text = strTemp.Substring(0, 2) & "." & strTemp.Substring(2, 3)
        txtLead.Text = strTemp1.Substring(0, 1) & "." & strTemp1.Substring(1, 3)

        ' ScaleFactor runs only after both text boxes hold the unit's values and before any slider
        ' is set.
        ScaleFactor()

        'cmd Spd Externd
        iTemp = Val(gstrPar(2).Substring(2, 2)) / 0.048363
        ' Val reads the two characters after the prefix, and the Double quotient is rounded on
        ' assignment to the Integer, e.g. "12" gives 12 / 0.048363 ≈ 248.1, so the slider gets
        ' 248. The same factor is used for the other speed and current sliders.
        hsbSpdExt.Value = iTemp

        'cmd Spd gain scale
        iTemp = Val(gstrPar(3).Substring(2, 2)) / 0.38824
        ' A different divisor applies here, e.g. "10" gives 10 / 0.38824 ≈ 25.8, which rounds to
        ' 26.
        hsbGainScale.Value = iTemp

        'Current Peak
        iTemp = Val(gstrPar(4).Substring(2, 2)) / 0.048363
        hsbCurrentPeak.Value = iTemp

        'cmd Spd Home
        iTemp = Val(gstrPar(5).Substring(2, 2)) / 0.048363
        hsbSpdHome.Value = iTemp

        'Current Home
        iTemp = Val(gstrPar(6).Substring(2, 2)) / 0.048363
        hsbCurrentHome.Value = iTemp

        'Failure mode
        strTemp = gstrPar(7)
        ' The whole reply is compared, so it must be exactly one of these four codes, in any
        ' letter case; anything else leaves all four options as they were.
        Select Case strTemp
            Case "RF00"
                optFailExt.Checked = True
            Case "RF01"
                optFailRet.Checked = True
            Case "RF02"
                optFailHold.Checked = True
            Case "RF03"
                optFailDisengage.Checked = True
        End Select

        'Offset
        iTemp = Val(gstrPar(8).Substring(2, 3))
        ' Offset and deadband are taken as the plain numbers, with no scaling.
        hsbOffset.Value = iTemp

        'dead band
        iTemp = Val(gstrPar(9).Substring(2, 2))
        hsbDeadband.Value = iTemp

        'movement speed
        iTemp = Val(gstrPar(10).Substring(2, 2)) / 0.048363
        hsbSpdMoveLOR.Value = iTemp

        'return speed
        iTemp = Val(gstrPar(11).Substring(2, 2)) / 0.048363
        hsbSpdRet.Value = iTemp

        'stepping rate
        iTemp = Val(gstrPar(12).Substring(2, 4)) / 2
        ' Four characters halved, e.g. "0100" becomes 50.
        hsbAccel.Value = iTemp

        'this will handle the case of blank function values that are leading zeros
        'which would be skipped by the rs232.
        If gstrPar(13).Length = 2 Then gstrPar(13) = gstrPar(13) & Chr(0)

        'this is actually part of two bytes, the first byte immaterial
        bytTemp = Asc(gstrPar(13).Substring(2, 1))
        ' One byte carries several switches, each tested as a single character at a fixed position
        ' in BitSet's result. A padded Chr(0) gives a byte of 0.
        If BitSet(bytTemp).Substring(6, 1) = "1" Then
            mnuDuplex.Checked = True
        Else
            mnuDuplex.Checked = False
        End If

        'old 7: current with 4ma = 0 pos
        If BitSet(bytTemp).Substring(7, 1) = "1" Then
            opt4maExt.Checked = True
        Else
            opt4maRet.Checked = True
        End If
        'old 6: current follow +/- 10V(1) or 4-20ma(0)
        If BitSet(bytTemp).Substring(1, 1) = "1" Then
            optFollow10v.Checked = True
            optFollow10v.Select()
            ' Select and PerformClick raise the option's click handling as if the user had chosen
            ' it, so code tied to that choice runs as well as the check being set.
            optFollow10v.PerformClick()
        Else
            optFollow420.Checked = True
            optFollow420.Select()
            optFollow420.PerformClick()
        End If
        'old 5,4: homing
        If BitSet(bytTemp).Substring(0, 1) = "1" Then
            ' A "1" at position 0 overrides the two-character homing code at positions 4 and 5.
            optHomeStallLimit.Checked = True
        Else
            Select Case BitSet(bytTemp).Substring(4, 2)
                Case "00"
                    optHomeLimit.Checked = True
                Case "01"
                    optHomeStall.Checked = True
                Case "10"
                    optHomeLVDT.Checked = True
                Case "11"
                    optUseLVDT.Checked = True
            End Select
        End If
        'old 3: extend/retract
        If BitSet(bytTemp).Substring(3, 1) = "1" Then
            optHomeExt.Checked = True
        Else
            optHomeRet.Checked = True
        End If
        'old 2: stall input active low/high
        If BitSet(bytTemp).Substring(2, 1) = "1" Then
            ' The sense is inverted: a "1" clears the torque box.
            chkTorque.Checked = False
        Else
            chkTorque.Checked = True
        End If

        'current seat
        iTemp = Val(gstrPar(14).Substring(2, 2)) / 0.048363
        hsbCurrentSeat.Value = iTemp

        chkResZero.Checked = False
        ' Only the four listed codes change the pole count; MD8 and MD9 also tick the
        ' resolver-zero box, and any other reply leaves the poles unchanged with that box cleared.
        Select Case gstrPar(17)
            Case "MD0", "MD8"
                nudMPoles.Value = 8
                If gstrPar(17) = "MD8" Then chkResZero.Checked = True
            Case "MD1", "MD9"
                nudMPoles.Value = 6
                If gstrPar(17) = "MD9" Then chkResZero.Checked = True
        End Select

        ' The lines below only ever set fault boxes to checked and never clear them, so they
        ' depend on the state FaultUncheck leaves.
        FaultUncheck()
        'fault options
        bytTemp = Asc(gstrPar(18).Substring(2, 1))
        ' Each byte covers two outputs of three boxes each, at positions 1 to 3 and 5 to 7;
        ' positions 0 and 4 are not read.
        If BitSet(bytTemp).Substring(1, 1) = "1" Then chkFltOutput41.Checked = True
        If BitSet(bytTemp).Substring(2, 1) = "1" Then chkFltOutput42.Checked = True
        If BitSet(bytTemp).Substring(3, 1) = "1" Then chkFltOutput43.Checked = True
        If BitSet(bytTemp).Substring(5, 1) = "1" Then chkFltOutput31.Checked = True
        If BitSet(bytTemp).Substring(6, 1) = "1" Then chkFltOutput32.Checked = True
        If BitSet(bytTemp).Substring(7, 1) = "1" Then chkFltOutput33.Checked = True
        bytTemp = Asc(gstrPar(18).Substring(3, 1))
        If BitSet(bytTemp).Substring(1, 1) = "1" Then chkFltOutput21.Checked = True
        If BitSet(bytTemp).Substring(2, 1) = "1" Then chkFltOutput22.Checked = True
        If BitSet(bytTemp).Substring(3, 1) = "1" Then chkFltOutput23.Checked = True
        If BitSet(bytTemp).Substring(5, 1) = "1" Then chkFltOutput11.Checked = True
        If BitSet(bytTemp).Substring(6, 1) = "1" Then chkFltOutput12.Checked = True
        If BitSet(bytTemp).Substring(7, 1) = "1" Then chkFltOutput13.Checked = True
        bytTemp = Asc(gstrPar(19).Substring(2, 1))
        If BitSet(bytTemp).Substring(1, 1) = "1" Then chkFltOutput81.Checked = True
        If BitSet(bytTemp).Substring(2, 1) = "1" Then chkFltOutput82.Checked = True
        If BitSet(bytTemp).Substring(3, 1) = "1" Then chkFltOutput83.Checked = True
        If BitSet(bytTemp).Substring(5, 1) = "1" Then chkFltOutput71.Checked = True
        If BitSet(bytTemp).Substring(6, 1) = "1" Then chkFltOutput72.Checked = True
        If BitSet(bytTemp).Substring(7, 1) = "1" Then chkFltOutput73.Checked = True
        bytTemp = Asc(gstrPar(19).Substring(3, 1))
        If BitSet(bytTemp).Substring(1, 1) = "1" Then chkFltOutput61.Checked = True
        If BitSet(bytTemp).Substring(2, 1) = "1" Then chkFltOutput62.Checked = True
        If BitSet(bytTemp).Substring(3, 1) = "1" Then chkFltOutput63.Checked = True
        If BitSet(bytTemp).Substring(5, 1) = "1" Then chkFltOutput51.Checked = True
        If BitSet(bytTemp).Substring(6, 1) = "1" Then chkFltOutput52.Checked = True
        If BitSet(bytTemp).Substring(7, 1) = "1" Then chkFltOutput53.Checked = True

        'offset home
        bytTemp1 = Asc(gstrPar(20).Substring(3, 1))
        bytTemp2 = Asc(gstrPar(20).Substring(4, 1))
        ' The two bytes form a signed 16-bit value, high byte first. A high byte above &H7F makes
        ' it negative, e.g. &HFF, &HFE gives 65534 - 65536 = -2.
        If bytTemp1 > &H7F Then
            hsbOffsetHome.Value = bytTemp1 * 256 + bytTemp2 - 65536
        Else
            hsbOffsetHome.Value = bytTemp1 * 256 + bytTemp2
        End If

        iTemp = Asc(gstrPar(21).Substring(2, 1))
        ' The character code itself is the delay, with no scaling.
        hsbPwrOnDelay.Value = iTemp
        bytTemp1 = Asc(gstrPar(22).Substring(2, 1)) - &H30
        bytTemp2 = Asc(gstrPar(22).Substring(3, 1)) - &H30
        ' Each character is shifted down by &H30 so that "0" counts as 0, then the two are
        ' combined as high and low nibbles, e.g. "12" gives 1 * 16 + 2 = 18. The same holds for
        ' the integral and derivative gains.
        hsbGainProp.Value = bytTemp1 * 16 + bytTemp2

        bytTemp1 = Asc(gstrPar(23).Substring(2, 1)) - &H30
        bytTemp2 = Asc(gstrPar(23).Substring(3, 1)) - &H30
        hsbGainIntg.Value = bytTemp1 * 16 + bytTemp2

        bytTemp1 = Asc(gstrPar(24).Substring(2, 1)) - &H30
        bytTemp2 = Asc(gstrPar(24).Substring(3, 1)) - &H30
        hsbGainDerv.Value = bytTemp1 * 16 + bytTemp2

        'cutoff EMG 
        bytTemp1 = Asc(gstrPar(25).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(25).Substring(3, 1))
        ' These two-byte values are unsigned with the high byte first, e.g. bytes 3 and 232 give 3
        ' * 256 + 232 = 1000.
        hsbPositionEmg.Value = bytTemp1 * 256 + bytTemp2

        'cutoff LT
        bytTemp1 = Asc(gstrPar(26).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(26).Substring(3, 1))
        hsbCutoffLT.Value = bytTemp1 * 256 + bytTemp2

        'cutoff UT
        bytTemp1 = Asc(gstrPar(27).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(27).Substring(3, 1))
        hsbCutoffUT.Value = bytTemp1 * 256 + bytTemp2

        'error detect


        'new data adds following Revision 2 of manual
        bytTemp1 = Asc(gstrPar(28).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(28).Substring(3, 1))
        hsbFollowError.Value = bytTemp1 * 256 + bytTemp2

        bytTemp1 = Asc(gstrPar(29).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(29).Substring(3, 1))
        ' The 16-bit value is divided down, e.g. bytes 1 and 0 give 256 / 2.66731 ≈ 95.98, which
        ' rounds to 96.
        hsbFaultDelay.Value = (bytTemp1 * 256 + bytTemp2) / 2.66731

        'Retract position option
        bytTemp1 = Asc(gstrPar(30).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(30).Substring(3, 1))
        hsbPositionRet.Value = bytTemp1 * 256 + bytTemp2

        'Extend position option
        bytTemp1 = Asc(gstrPar(31).Substring(2, 1))
        bytTemp2 = Asc(gstrPar(31).Substring(3, 1))
        hsbPositionExt.Value = bytTemp1 * 256 + bytTemp2

        'Remoter serial input fix in case of blank params
        If (optFollow420.Checked = True) And _
            (Val(gstrPar(32).Substring(2, 4)) = 0) Then
            ' When 4-20 mA follow is chosen and the field reads zero, the fixed value &H332 (818)
            ' is loaded instead of 0.
            hsbPositionSer.Value = &H332
        Else
            hsbPositionSer.Value = Val(gstrPar(32).Substring(2, 4))
        End If

    End Sub
    ''' <summary>
    ''' Reads every parameter from the unit into the form. A failed link, an unknown version or a
    ''' missing reply stops early with a status message, and any exception goes to MainErrTrap.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        'reads values from unit

        Dim blnTemp As Boolean = True
        Dim strTemp As String = ""
        Dim iTemp, i As Integer
        Dim strSend As String


        Try
            ' The confirmation only appears when the ID-prompt menu option is on.
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Communicate using the current ID number?", _
                    "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                Me.Refresh()
            End If

            ' The shared receive flags and buffer are cleared so that no reply left from an
            ' earlier exchange is mistaken for this one.
            gblnFileSave = False
            gblnReceived = False
            gstrRxd = ""
            Cursor.Current = Cursors.WaitCursor

            If mnuAutoDetect.Checked = True Then
                ' CommSetup clears blnTemp on failure; otherwise gstrVersion holds two characters,
                ' the first shown in lblVersion and the second kept as the version letter.
                CommSetup(blnTemp)
                If blnTemp = False Then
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
                ' Without auto-detection, the version comes from whichever option button is
                ' checked, and gstrVersion keeps its old value if neither is.
                If srlPort.IsOpen = False Then srlPort.Open()
                Select Case True
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False
            Select Case gstrVersion
                Case "S"
                    gblnVersionS = True
                    ' An "S" unit returns its whole block in one OmniRead call, and DataUpload
                    ' decodes it; an empty reply ends the method here.
                    OmniRead(0, 37, strTemp)
                    If strTemp = "" Then Exit Sub
                    gblnNeeded = False
                    DataUpload(strTemp)
                    ' Raising txtLead's LostFocus runs whatever handling is attached to leaving
                    ' that box.
                    Me.InvokeLostFocus(txtLead, e)

                Case "R"
                    ' The first byte of each command is the hexadecimal ID plus 144, e.g. ID "0A"
                    ' gives 10 + 144 = 154.
                    iTemp = Val("&H" & txtIDNumber.Text) + 144
                    gblnVersionS = False
                    'Load Rev "R"
                    PCodeLoad()
                    gbytEcho = 0
                    ' With the RS232 menu option checked, four extra echoed bytes are counted in
                    ' each expected reply.
                    If mnuRS232.Checked = True Then gbytEcho = 4
                    'read each parameter
                    For i = 1 To 32
                        'display progress in parameters
                        With lblMainStatus
                            .Text = " Uploading. . . Parameter  (" & i.ToString & ")"
                            .Refresh()
                        End With

                        ' Stale bytes are discarded before each command, and the receive threshold
                        ' is set to that parameter's reply length plus any echo, so one event
                        ' delivers the whole reply.
                        With srlPort
                            'flush rs232
                            .DiscardInBuffer()
                            .DiscardOutBuffer()
                            'set # of bytes to be received in one burst
                            .ReceivedBytesThreshold = gbytParLen(i) + gbytEcho
                        End With


                        strSend = Chr(iTemp) & gstrPar(i) & ControlChars.Cr
                        UniRead(gblnReceived, strTemp, strSend)

                        ' Any parameter without a reply aborts the entire read, resets progress
                        ' and closes the port; parameters already stored remain in gstrPar.
                        If gblnReceived = False Then
                            pgbCommStatus.Value = 0
                            lblMainStatus.Text = " Communication error."
                            If srlPort.IsOpen Then srlPort.Close()
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        Else
                            gblnReceived = False
                            ' The request string is replaced by the reply, which is what OldDataUL
                            ' decodes.
                            gstrPar(i) = strTemp
                            pgbCommStatus.Value = pgbCommStatus.Value + 1
                        End If
                    Next i

                    'Run DataUpload sub to stuff into screen
                    OldDataUL()
                    ' Both arrays are released after decoding; the next "R" read calls PCodeLoad
                    ' again before indexing them.
                    gstrPar = Nothing
                    gbytParLen = Nothing
                ' This branch is reached when the version is neither "R" nor "S", for instance
                ' after a failed or unrecognised detection.
                Case Else
                    ResetColor()
                    If srlPort.IsOpen Then srlPort.Close()
                    pgbCommStatus.Value = 0
                    lblMainStatus.Text = " Upload failure."
                    Cursor.Current = Cursors.Default
                    Exit Sub
            End Select

            ResetColor()
            If srlPort.IsOpen Then srlPort.Close()
            lblMainStatus.Text = " Upload complete."
            With lblFileStatus
                .Text = "(read from unit)"
                .ForeColor = Color.Black
            End With

        Catch ex As Exception
            ' Errors are handed to MainErrTrap, and the progress bar and cursor are reset below in
            ' every case.
            MainErrTrap()
        End Try

        pgbCommStatus.Value = 0
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the ID and version of one connected unit and, on success, shows them in the ID box,
    ''' the status bar and the version controls. The ID box is inverted while the read is in
    ''' progress.
    ''' </summary>
    Private Sub btnReadIDNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadIDNum.Click
        Dim blnTemp As Boolean = True
        Dim strTemp As String = ""
        Dim strIDTemp As String = ""
        Dim strVersion As String = ""
        Dim strSend As String

        Try
            If mnuIDPrompt.Checked = True Then
                If MessageBox.Show("Verify connection to a SINGLE UNIT ONLY.", "Read ID number", _
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Me.Refresh()
            End If

            Cursor.Current = Cursors.WaitCursor

            If mnuAutoDetect.Checked = True Then
                CommSetup(blnTemp)
                If blnTemp = False Then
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
                If srlPort.IsOpen = False Then srlPort.Open()
                Select Case True
                    Case optVersionR.Checked = True
                        gstrVersion = "R"
                    Case optVersionS.Checked = True
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            With txtIDNumber
                .BackColor = Color.Black
                .ForeColor = Color.White
                .Refresh()
            End With

            gstrRxd = ""
            gblnReceived = False
            Select Case gstrVersion
                Case "S"
                    'read data
                    gblnVersionS = True
                    ' For "S" units, one two-byte read supplies the ID at index 1 and the version
                    ' letters at indexes 2 and 3.
                    OmniRead(62, 2, strTemp)
                    ' An empty reply jumps straight to closing the port; the check after the label
                    ' then restores the box colours and exits.
                    If strTemp = "" Then GoTo IDDisplay
                    gblnReceived = True
                    strIDTemp = Hex(Asc(strTemp.Substring(1, 1)))
                    strVersion = strTemp.Substring(2, 2)
                Case "R"
                    'set values declared in subprocess
                    gbytEcho = 0
                    If mnuRS232.Checked = True Then gbytEcho = 4
                    gblnVersionS = False


                    'suppress response
                    'Make receive buffer only 4 bytes
                    With srlPort
                        'flush rs232
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        'set # of bytes to be received in one burst
                        .ReceivedBytesThreshold = 4 + gbytEcho
                    End With

                    ' The ID command is sent with a fixed first byte instead of the ID-derived one
                    ' used in btnRead_Click, and its reply is expected to be 4 bytes plus any
                    ' echo.
                    strSend = Chr(153) & "ID" & ControlChars.Cr
                    UniRead(gblnReceived, strTemp, strSend)
                    If gblnReceived = False Then
                        pgbCommStatus.Value = 0
                        lblMainStatus.Text = " Communication error."
                        If srlPort.IsOpen Then srlPort.Close()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        ' The ID sits at index 2 of the reply and is turned into hexadecimal text,
                        ' e.g. code 26 becomes "1A".
                        strIDTemp = Hex(Asc(strTemp.Substring(2, 1)))
                        gblnReceived = False

                        'Request version info
                        'Make receive buffer only 5 bytes
                        With srlPort
                            'flush rs232
                            .DiscardInBuffer()
                            .DiscardOutBuffer()
                            'set # of bytes to be received in one burst
                            .ReceivedBytesThreshold = 5 + gbytEcho
                        End With

                        ' A second exchange asks for the version and expects 5 bytes plus any
                        ' echo, with the two version characters at indexes 2 and 3.
                        strSend = Chr(153) & "RV" & ControlChars.Cr
                        UniRead(gblnReceived, strTemp, strSend)
                        If gblnReceived = False Then
                            pgbCommStatus.Value = 0
                            lblMainStatus.Text = " Communication error."
                            If srlPort.IsOpen Then srlPort.Close()
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        Else
                            strVersion = strTemp.Substring(2, 2)
                        End If
                    End If

            End Select

            'close rs232 port
IDDisplay:
            ' Both the success path and the GoTo arrive here. An empty reply or a cleared
            ' gblnReceived restores the colours and leaves the previous ID in place.
            If srlPort.IsOpen Then srlPort.Close()

            'display ID number
            If strTemp = "" Or gblnReceived = False Then
                txtIDNumber.BackColor = Color.White
                txtIDNumber.ForeColor = Color.Black
                Exit Sub
            End If

            'in case the id is < 16 pad the left with a zero
            strIDTemp = strIDTemp.PadLeft(2, "0"c)
            'set id no in main display
            With txtIDNumber
                .Text = strIDTemp
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With

            StatusBar1.Panels(2).Text = "  Current Unit ID# " & strIDTemp & " "
            lblMainStatus.Text = " Upload complete."

            ' As with auto-detection, the first version character is shown and the second selects
            ' the "R" or "S" option.
            lblVersion.Text = strVersion.Substring(0, 1)
            Select Case strVersion.Substring(1, 1)
                Case "R"
                    optVersionR.Checked = True
                Case "S"
                    optVersionS.Checked = True
            End Select
        Catch ex As Exception
            MainErrTrap()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the unit's current position as a 16-bit value, high byte first, into the
    ''' extend-position slider. The label is highlighted blue during the read and restored
    ''' afterwards.
    ''' </summary>
    Private Sub btnReadPosExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadPosExt.Click
        Dim blnTemp As Boolean = True
        Dim bytCounter As Byte = 0
        Dim bytHigh, bytLow As Byte

        Dim strTemp As String = ""
        Dim strSend As String
        Try

            If mnuAutoDetect.Checked = True Then
                CommSetup(blnTemp)
                If blnTemp = False Then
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
                If srlPort.IsOpen = False Then srlPort.Open()
                Select Case True
                    Case optVersionR.Checked = True
                        gstrVersion = "R"
                    Case optVersionS.Checked = True
                        gstrVersion = "S"
                End Select
                ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False


            With lblPositionExt
                .BackColor = Color.Blue
                .ForeColor = Color.White
                .Refresh()
            End With

            Select Case gstrVersion
                Case "S"
                    'Signetics
                    gblnVersionS = True
                    ' For "S" units, the two position bytes start at offset 0 of the reply, so
                    ' bytCounter stays 0.
                    OmniRead(&H24, 1, strTemp)

                ' For "R" units, the reply is expected to be 5 bytes plus any echo, and its data
                ' bytes begin at index 2.
                Case "R"
                    'set values declared in subprocess
                    strSend = Chr(Val("&H" & txtIDNumber.Text) + 144) & "SH" & ControlChars.Cr
                    gbytEcho = 0
                    If mnuRS232.Checked = True Then gbytEcho = 4
                    With srlPort
                        'flush rs232
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                        'set # of bytes to be received in one burst
                        .ReceivedBytesThreshold = 5 + gbytEcho
                    End With
                    UniRead(gblnReceived, strTemp, strSend)
                    bytCounter = 2
            End Select

            gblnNeeded = False
            'dump data
            If strTemp <> "" Then
                ' Offsets are taken from bytCounter, e.g. bytes &H01 and &H2C give 256 + 44 = 300.
                bytHigh = Asc(strTemp.Substring(bytCounter, 1))
                bytLow = Asc(strTemp.Substring(bytCounter + 1, 1))
                hsbPositionExt.Value = bytHigh * 256 + bytLow

            Else
                MessageBox.Show("Position data register blank.", _
                    "Extend/retract position", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If srlPort.IsOpen Then srlPort.Close()

            With lblPositionExt
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With
        Catch ex As Exception
            MainErrTrap()
        End Try
    End Sub

#End Region

End Class
