' Serial and menu code for the main form: it sends a single drive parameter and reads it back to
' verify it, auto-detects the drive's reply format, checks CRCs, saves the setup to a text file
' and refreshes the scaled slider labels. SingleSend writes a frame made of the unit byte, the
' parameter text and a carriage return, then asks for the same parameter through UniRead and
' compares the reply. UniRead decides how to trim the reply from the RS232 menu check, and
' CommSetup sets that check by clicking the line menu items. Port state, the reply text in gstrRxd
' and the received flags are shared through form and global fields, so the port must be set up
' before any send.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class fclsFormMain
	Inherits System.Windows.Forms.Form

	'Send single parameters to the drive
	Public Sub SingleSend(ByVal intIndex As Integer)
		' Holds VB Timer values, which count seconds since midnight, for the fixed pauses below.
		Dim dblStartTime As Double
		Dim intCarry As Integer
		Dim strCID As String
		Dim strCharID As String
		Dim intDecID As Integer
		Dim intLowDigit As Integer
		Dim strRxd As String = ""
        Dim strSend As String

		'Change the unit id# in decimal
        intDecID = Val("&H" & txtIDNumber.Text) + 144

		Try
			' gstrPar and gbytParLen are erased after a successful send, so they must hold data
			' again before they are indexed below. Nothing else in this method refills them.
			PCodeLoad() '////////////////////////////Load pwm code
			OldDataDL() '////////////////////////////Download params

			gblnFileSave = False

			' gbytEcho counts the extra bytes expected on RS232. UniRead strips the same 4 leading
			' characters when RS232 is checked.
			gblnReceived = False
			gblnVersionS = False
			gbytEcho = 0
			If mnuRS232.Checked Then gbytEcho = 4

			'---------------------------
			If Not srlPort.IsOpen Then srlPort.Open()
			' Clearing both buffers keeps stale bytes from an earlier exchange from being read as
			' this parameter's reply.
			With srlPort
                .DiscardInBuffer()
                .DiscardOutBuffer()
			End With
			'---------------------------

			strSend = Chr(intDecID) & gstrPar(intIndex) & Chr(13)
			'---------------------------
			srlPort.Write(strSend)
            ' Spins until the driver has sent every byte, so the pause that follows is timed from
            ' the end of transmission.
            Do Until srlPort.BytesToWrite = 0
            Loop
            '---------------------------

			' Timer starts again from 0 at midnight, which also ends this wait.
			dblStartTime = VB.DateAndTime.Timer + 0.05
			' A 50 ms pause. The second test also ends the wait if Timer wraps at midnight, where
			' it falls below the start value.
			Do Until (VB.DateAndTime.Timer > dblStartTime Or VB.DateAndTime.Timer < dblStartTime - 1)
			Loop

			' Parameters 21 to 31 are rewritten into the form the read-back is compared with. The
			' first two characters are kept and the third character has 128 taken away. A short
			' gstrPar entry throws here and is handled by MainErrTrap.
			Select Case intIndex
				Case 21 To 31
                    strCID = gstrPar(intIndex).Substring(0, 2)
					intCarry = Asc(gstrPar(intIndex).Substring(2, 1))
					intCarry = intCarry - 128

					Select Case intIndex
						Case 21
							' For example, a third character of Chr(133) becomes Chr(5).
							gstrPar(intIndex) = strCID & Chr(intCarry)

						Case 22, 23, 24
							' Both bytes become ASCII digits. A third character of Chr(129) and a
							' fourth of Chr(2) give "1" and "2".
							intLowDigit = Asc(gstrPar(intIndex).Substring(3, 1)) + 48
							intCarry = intCarry + 48
							gstrPar(intIndex) = strCID & Chr(intCarry) & Chr(intLowDigit)

						Case 25, 26, 27, 28, 29, 30, 31
							' Only the third character is reduced. The fourth is kept as it was
							' sent.
							strCharID = gstrPar(intIndex).Substring(3, 1)
							gstrPar(intIndex) = strCID & Chr(intCarry) & strCharID
					End Select
			End Select

			' A second 50 ms pause before the read request, with the same midnight guard.
			dblStartTime = VB.DateAndTime.Timer + 0.05
			Do Until (VB.DateAndTime.Timer > dblStartTime Or VB.DateAndTime.Timer < dblStartTime - 1)
			Loop
			'---------------------------
			With srlPort
                .DiscardInBuffer()
                .DiscardOutBuffer()
				' The threshold is the expected reply length plus any echo. A length of 6 on RS232
				' needs 10 bytes before the port's DataReceived event is raised.
				.ReceivedBytesThreshold = gbytParLen(intIndex) + gbytEcho
			End With
			'---------------------------

            'UP load
            strCID = gstrPar(intIndex).Substring(0, 2)
            ' The read request is the unit byte, the parameter's two-character code and a carriage
            ' return.
            strSend = Chr(intDecID) & strCID & Chr(13)
            ' gblnReceived is passed by reference, so UniRead's wait loop sees it become True.
            ' strRxd receives the trimmed reply.
            UniRead(gblnReceived, strRxd, strSend)

			' A missing reply closes the port and leaves gstrPar and gbytParLen intact, so
			' gblnSent stays unchanged.
			If Not gblnReceived Then
				lblMainStatus.Text = " Communication error."
                If srlPort.IsOpen Then srlPort.Close()
				Exit Sub
			End If

			'Verify Parameters
            If String.CompareOrdinal(strRxd, gstrPar(intIndex)) <> 0 Then
                MessageBox.Show("Verify error.", "Communication error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If srlPort.IsOpen Then srlPort.Close()
                lblMainStatus.Text = " Verify error, Parameter >(" & intIndex.ToString & ")"
                Exit Sub

            End If

            ' Erase sets both arrays to Nothing. This happens only after a verified send.
            Erase gstrPar
            Erase gbytParLen
            If srlPort.IsOpen Then srlPort.Close()
            gblnSent = True

        Catch myError As Exception
            ' Any exception, including a short parameter string or a port that cannot open, ends
            ' in MainErrTrap, which also closes the port.
            MainErrTrap()

		End Try
	End Sub
	'Line Select
	Public Sub MenuLineSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS232.Click, mnuRS485.Click
        ' The menu text includes the & access-key marker. Option Compare Text makes the match
        ' case-insensitive.
        Dim strLSelect As String
        strLSelect = CType(sender, ToolStripMenuItem).Text
        If strLSelect = "RS&232" Then
            mnuRS232.Checked = True
            mnuRS485.Checked = False
            StatusBar1.Panels(0).Text = " Line type: RS232 "
            gstrLine = "LINETYPE=0"
        ElseIf strLSelect = "RS&485" Then
            mnuRS232.Checked = False
            mnuRS485.Checked = True
            StatusBar1.Panels(0).Text = " Line type: RS485 "
            gstrLine = "LINETYPE=1"
        End If

        ' Runs on every line change, including those CommSetup triggers with PerformClick during
        ' auto-detect.
        InitWrite()
	End Sub

	Public Sub MenuPortSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCom1.Click, mnuCom2.Click, mnuCom3.Click, mnuCom4.Click, mnuCom5.Click
		Dim strPortNumber As String = ""

		' All five checks are cleared first, so exactly one port is checked after a matching
		' click.
		mnuCom1.Checked = False
		mnuCom2.Checked = False
		mnuCom3.Checked = False
		mnuCom4.Checked = False
		mnuCom5.Checked = False

		Select Case CType(sender, ToolStripMenuItem).Text

			Case "Com&1"
				mnuCom1.Checked = True
				strPortNumber = "1"

            Case "Com&2"
                mnuCom2.Checked = True
                strPortNumber = "2"

			Case "Com&3"
				mnuCom3.Checked = True
				strPortNumber = "3"

			Case "Com&4"
				mnuCom4.Checked = True
				strPortNumber = "4"

			Case "Com&5"
				mnuCom5.Checked = True
				strPortNumber = "5"

		End Select

		' SerialPort does not allow PortName to change while the port is open, so it is closed
		' first.
		If srlPort.IsOpen Then srlPort.Close()
		srlPort.PortName = "COM" & strPortNumber
        gstrPort = "COMPORT=COM" & strPortNumber
		StatusBar1.Panels(1).Text = "  Port setting: COM" & strPortNumber & "  "

		InitWrite()
	End Sub

	Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault.Click
		' The defaults are shown first so the labels are computed from the restored slider values.
		DefaultScreen()
		StrokeLeadLabels()
	End Sub

	''' <summary>
	''' DefaultScreen and OldFile set the stroke and lead as text, and a slider whose value does
	''' not change keeps the label computed for the stroke and lead shown before.
	''' </summary>
	Private Sub StrokeLeadLabels()
		' Positions come first because they depend on ScaleFactor. Each speed then reads the lead
		' from txtLead.
		StrokePositions()
		For bytIndex As Byte = 1 To 4
			AllSpeedHsb(bytIndex)
		Next
	End Sub

	''' <summary>
	''' Scales the three position labels to the stroke shown.
	''' </summary>
	Private Sub StrokePositions()
		' ScaleFactor must run first, since AllPositionHsb multiplies by gsngScaleFact.
		ScaleFactor()
		For bytIndex As Byte = 1 To 3
			AllPositionHsb(bytIndex)
		Next
	End Sub

	Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
		If dlgOpenFile.ShowDialog() <> DialogResult.OK Then Exit Sub
		' The scroll bars' ValueChanged fire while OldFile loads; what it loads is not a change.
		gblnNeeded = False
		OldFile()
		' AllSpeedHsb marks the speeds yellow; they keep the colour OldFile left.
		Dim clrSpeed As Color = lblSpdExt.BackColor
		StrokeLeadLabels()
		For Each lblSpeed As Label In {lblSpdExt, lblSpdHome, lblSpdMoveLOR, lblSpdRet}
			lblSpeed.BackColor = clrSpeed
		Next
	End Sub

	''' <summary>
	''' Writes the setup in the form OldFile reads: lines 1 to 33 a ten-character label and the
	''' value on OldFile's scale, then the version, stroke and lead, then the comments.
	''' </summary>
	Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
		' DataDownload fills strData by reference, and the save reads characters 33, 41 and 54 to
		' 57 from it.
		Dim strData As String = ""
		If dlgSaveFile.ShowDialog() <> DialogResult.OK Then Exit Sub
		Try
			' The fail option, the flag byte and the fault outputs as DataDownload packs them.
			DataDownload(strData)
			' Slider values are rescaled to 0-99 with Format rounding: a SpdExt of 1024 gives 1024
			' * 99 / 2047 = 49.5, written as "50". Hex fields are zero-padded. OffsetHome is
			' masked to 16 bits, so -1 is written as "FFFF". The Motor value is 0 for 8 poles and
			' 1 otherwise, plus 8 when chkResZero is checked. A FaultDly of 100 gives CInt(266.7)
			' = 267, written as "010B".
			Dim strLines() As String = {"Model     " & gstrModel,
				"SpdExt    " & Format(hsbSpdExt.Value * 99 / 2047, "00"),
				"GainScale " & Format(hsbGainScale.Value * 99 / 255, "00"),
				"CurPeak   " & Format(hsbCurrentPeak.Value * 99 / 2047, "00"),
				"GainProp  " & hsbGainProp.Value,
				"GainIntg  " & hsbGainIntg.Value,
				"GainDerv  " & hsbGainDerv.Value,
				"SpdHome   " & Format(hsbSpdHome.Value * 99 / 2047, "00"),
				"CurHome   " & Format(hsbCurrentHome.Value * 99 / 2047, "00"),
				"FailOpt   " & Format(Asc(strData.Substring(33, 1)), "00"),
				"Offset    " & Format(hsbOffset.Value / 5.1, "000;-00"),
				"Deadband  " & Format(hsbDeadband.Value * 99 / 255, "00"),
				"SpdLOR    " & Format(hsbSpdMoveLOR.Value * 99 / 2047, "00"),
				"SpdRet    " & Format(hsbSpdRet.Value * 99 / 2047, "00"),
				"Accel     " & Format(hsbAccel.Value / 5, "0000"),
				"Flags     " & Hex(Asc(strData.Substring(41, 1))).PadLeft(2, "0"c),
				"CurSeat   " & Format(hsbCurrentSeat.Value * 99 / 2047, "00"),
				"CutoffLT  " & Hex(hsbCutoffLT.Value).PadLeft(4, "0"c),
				"CutoffUT  " & Hex(hsbCutoffUT.Value).PadLeft(4, "0"c),
				"RefPos    " & Format(hsbPositionSer.Value, "0000"),
				"PosRet    " & Hex(hsbPositionRet.Value).PadLeft(4, "0"c),
				"PosExt    " & Hex(hsbPositionExt.Value).PadLeft(4, "0"c),
				"Unused    00",
				"Unused    00",
				"Motor     " & (If(nudMPoles.Value = 8, 0, 1) + If(chkResZero.Checked, 8, 0)),
				"OffsetHom " & Hex(hsbOffsetHome.Value And &HFFFF).PadLeft(4, "0"c),
				"PosEmg    " & Hex(hsbPositionEmg.Value).PadLeft(4, "0"c),
				"PwrOnDly  " & Hex(hsbPwrOnDelay.Value).PadLeft(2, "0"c),
				"Unused    00",
				"FaultOut1 " & Hex(Asc(strData.Substring(54, 1)) * 256 + Asc(strData.Substring(55, 1))).PadLeft(4, "0"c),
				"FaultOut2 " & Hex(Asc(strData.Substring(56, 1)) * 256 + Asc(strData.Substring(57, 1))).PadLeft(4, "0"c),
				"FollowErr " & Hex(hsbFollowError.Value).PadLeft(4, "0"c),
				"FaultDly  " & Hex(CInt(hsbFaultDelay.Value * 10.92 / 4.094)).PadLeft(4, "0"c),
				"Version   " & lblVersion.Text,
				"Stroke    " & txtStroke.Text,
				"Lead       " & txtLead.Text}
			' File number 1 is fixed. FileErrTrap's FileClose() closes every open file, so an
			' error here still releases it. WriteLine puts each string in quotation marks.
			FileOpen(1, dlgSaveFile.FileName, OpenMode.Output)
			For Each strLine As String In strLines
				WriteLine(1, strLine)
			Next
			If txtComments.Text <> "" Then
				' Trailing CR/LF is trimmed first so the split does not add empty lines at the end
				' of the file.
				For Each strLine As String In Split(txtComments.Text.TrimEnd(ChrW(13), ChrW(10)), vbCrLf)
					WriteLine(1, strLine)
				Next
			End If
			FileClose(1)
			' Set only once every line has been written and the file closed.
			gblnSaved = True
		Catch excError As Exception
			FileErrTrap()
		End Try
	End Sub

	Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
		Try
			docPrinter.Print()
		Catch excError As Exception
			MainErrTrap()
		End Try
	End Sub

	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		' FormClosing asks whether to save or to exit.
		Close()
	End Sub

	Private Sub mnuCheckItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDuplex.Click, mnuAutoDetect.Click, mnuIDPrompt.Click
		' Each of these items toggles its own check mark. Only Duplex also updates the change
		' indicator.
		With CType(sender, ToolStripMenuItem)
			.Checked = Not .Checked
		End With
		' Duplex is a drive setting that DataDownload and OldDataDL send.
		If sender Is mnuDuplex Then ChangeIndicator()
	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		MessageBox.Show(My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString(), "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	''' <summary>
	''' These two counters keep their values between calls, so they count consecutive timeouts and
	''' CRC failures.
	''' </summary>
	Dim intCRCCount As Integer
	Dim intOtherCount As Integer
	''' <summary>
	''' With gblnWaiting still True from the previous call, the call counts a timeout. Counts 0 to 4
	''' show "Timeout", and the call that finds the count at 5 reports a failure, closes the port
	''' and resets both counters. Otherwise it starts a new wait and counts CRC failures the same
	''' way, and a good CRC resets that count.
	''' </summary>
	Public Sub WaitOKCRC()
		If gblnWaiting Then

			If intOtherCount = 5 Then
				MessageBox.Show("Unit has stopped reponding.", "Communication Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
				lblMainStatus.Text = "<<Communication failure."
				If srlPort.IsOpen Then srlPort.Close()
				intOtherCount = 0
				intCRCCount = 0
			Else
				intOtherCount = intOtherCount + 1
				With lblMainStatus
					.Text = "<<Timeout. . ."
					.Refresh()
				End With
				intCRCCount = 0
			End If
		Else
			gblnWaiting = True
			intOtherCount = 0
			If Not gblnOkCRC Then
				If intCRCCount = 5 Then
					MessageBox.Show("CRC checksum failure.", "Communication Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
					lblMainStatus.Text = "<<Communication failure."
					If srlPort.IsOpen Then srlPort.Close()
					intCRCCount = 0
					intOtherCount = 0
				Else
					intCRCCount = intCRCCount + 1
					With lblMainStatus
						.Text = "<<CRC checksum failure. . ."
						.Refresh()
					End With
				End If
			Else
				intCRCCount = 0
			End If
		End If

	End Sub
	'Universal read command

    Public Sub UniRead(ByRef blnReceived As Boolean, ByRef strRxData As String, ByVal strTxd As String)
        ' Sends strTxd and waits up to about one second. The wait ends early when blnReceived
        ' turns True. The reply is taken from gstrRxd, not read from the port here.
        Dim dblStartTime As Double
        Dim intLength As Integer
        '----------------------------------------
        srlPort.Write(strTxd)
        Do Until srlPort.BytesToWrite = 0
        Loop
        '----------------------------------------
        dblStartTime = VB.DateAndTime.Timer + 1
        Do Until VB.DateAndTime.Timer > dblStartTime Or VB.DateAndTime.Timer < dblStartTime - 2 Or blnReceived
        Loop

        ' During a scan a missing reply is not reported. The method goes on to the length check
        ' instead.
        If Not blnReceived And Not gblnFromScan Then
            If srlPort.IsOpen Then srlPort.Close()
            MessageBox.Show("Drive is not responding.", "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            lblMainStatus.Text = " Upload failure. . ."
            Exit Sub
        End If

        ' An empty gstrRxd outside a scan makes the Substring calls below throw, which reaches the
        ' caller's Catch.
        intLength = gstrRxd.Length
        If intLength = 0 And gblnFromScan Then Exit Sub
        ' On RS232 the first 4 characters and the last one are dropped, so a 10-character reply
        ' keeps characters 4 to 8. On RS485 only the last character is dropped.
        If mnuRS232.Checked Then
            gstrRxd = gstrRxd.Substring(4, intLength - 5)
        Else
            gstrRxd = gstrRxd.Substring(0, intLength - 1)
        End If

        strRxData = gstrRxd

    End Sub

	''' <summary>
	''' Probes the drive for its version and uses the reply length to choose RS232 or RS485 and the
	''' gain and speed ranges. blnSetup is set False only when no reply is recognised.
	''' </summary>
	Public Sub CommSetup(ByRef blnSetup As Boolean)
		Dim sngTimetoWait As Double
        Dim blnGetPort As Boolean
		Dim strVersionRequest As String
        Dim intAutoDetectCount As Integer = 0
        Dim strMessage As String

		Try
			blnGetPort = False

			gblnVersionS = False
			sbpPanel3.Text = "Auto-detecting. . ."

			If Not srlPort.IsOpen Then srlPort.Open()
			' A threshold of 256 is far above the reply lengths handled here, which are read
			' directly with ReadExisting.
			srlPort.ReceivedBytesThreshold = 256
            ' Up to 2 rounds of up to 6 requests each, every request followed by a 200 ms wait.
            Do
                gstrRxd = ""
                intAutoDetectCount = intAutoDetectCount + 1
                '"Version 0x0a"
                strVersionRequest = VB.Chr(&H99) & "RV" & Chr(13)
                For intCount As Integer = 1 To 6
                    '---------------------------
                    With srlPort
                        .DiscardInBuffer()
                        .DiscardOutBuffer()
                    End With
                    '-----------------------------
                    'autodetecting
                    srlPort.Write(strVersionRequest)
                    Do Until srlPort.BytesToWrite = 0
                    Loop
                    sngTimetoWait = VB.DateAndTime.Timer + 0.2
                    Do Until sngTimetoWait <= VB.DateAndTime.Timer Or VB.DateAndTime.Timer < sngTimetoWait - 1
                    Loop
                    gstrRxd = srlPort.ReadExisting()
                    ' More than 4 characters counts as a reply and stops the retries.
                    If gstrRxd.Length > 4 Then Exit For
                    gstrRxd = ""
                    ' After the third failed attempt, attempts 4 to 6 send the 8-byte binary
                    ' request instead of the 4-character text request.
                    If intCount = 3 Then
                        strVersionRequest = VB.Chr(&H99) & Chr(&H3) & Chr(0) & Chr(&H3F) & Chr(0) & Chr(1) & VB.Chr(&HA8) & Chr(30)
                    End If
                Next

                ' The RS232 lengths are the RS485 lengths plus the request that was sent: 9 = 5 +
                ' 4 for the text request and 15 = 7 + 8 for the binary one. For that reason the
                ' version offsets differ by 4 and by 8. Lengths 7 and 15 set gblnVersionS and
                ' raise the slider maxima (264 to 520, 2056 to 4104). Any other length leaves
                ' blnGetPort False and starts another round.
                Select Case gstrRxd.Length
                    Case 5
                        ' PerformClick runs MenuLineSelect, so the line check, status text and
                        ' InitWrite all follow from the detected length.
                        mnuRS485.PerformClick()
                        gstrVersion = gstrRxd.Substring(2, 2)
                        hsbGainProp.Maximum = 264
                        hsbGainIntg.Maximum = 264
                        hsbGainDerv.Maximum = 264
                        hsbSpdExt.Maximum = 2056
                        hsbSpdRet.Maximum = 2056
                        blnGetPort = True
                    Case 7
                        mnuRS485.PerformClick()
                        gstrVersion = gstrRxd.Substring(3, 2)
                        hsbGainProp.Maximum = 520
                        hsbGainIntg.Maximum = 520
                        hsbGainDerv.Maximum = 520
                        hsbSpdExt.Maximum = 4104
                        hsbSpdRet.Maximum = 4104
                        blnGetPort = True
                        gblnVersionS = True
                    Case 9
                        mnuRS232.PerformClick()
                        gstrVersion = gstrRxd.Substring(6, 2)
                        hsbGainProp.Maximum = 264
                        hsbGainIntg.Maximum = 264
                        hsbGainDerv.Maximum = 264
                        hsbSpdExt.Maximum = 2056
                        hsbSpdRet.Maximum = 2056
                        blnGetPort = True
                    Case 15
                        mnuRS232.PerformClick()
                        gstrVersion = gstrRxd.Substring(11, 2)
                        gblnVersionS = True
                        hsbGainProp.Maximum = 520
                        hsbGainIntg.Maximum = 520
                        hsbGainDerv.Maximum = 520
                        hsbSpdExt.Maximum = 4104
                        hsbSpdRet.Maximum = 4104
                        blnGetPort = True
                End Select
            Loop Until blnGetPort Or intAutoDetectCount = 2

            If blnGetPort = False Then
                strMessage = "Unit is not responding." & vbCrLf
                strMessage = strMessage & "Verify cable and connections, unit is powered up?"
                MessageBox.Show(strMessage, "Auto-Detect - failed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sbpPanel3.Text = "Auto-detect failed"
                blnSetup = False

            Else
                ' Under Option Compare Text the "R" test also matches "r". The ID is changed only
                ' when it still reads "99".
                If gstrVersion.Substring(1, 1) = "R" And txtIDNumber.Text = "99" Then
                    With txtIDNumber
                        .Text = "09"
                        .Refresh()
                    End With
                    sbpPanel2.Text = "  Current Unit ID# 09  "

                End If
                'Protect from infinite loop
                gblnFromScan = False
                sbpPanel3.Text = "Auto-detect enabled"
                ' Recomputed last, once gstrVersion and the slider maxima are set.
                ScaleFactor()


            End If

        Catch myError As Exception
            MainErrTrap()
		End Try


	End Sub

	Public Sub AllPositionHsb(ByVal bytIndex As Byte)
		Dim intValue As Integer
		Dim strSelect As String

		' Values are shown to three decimals using the scale factors from ScaleFactor.
		Select Case bytIndex
			Case 1
				intValue = hsbOffsetHome.Value
				lblOffsetHome.Text = Format(intValue * gsngScaleFact(0), "00.000")

			Case 2
				intValue = hsbPositionEmg.Value
				If optFollow420.Checked Then
					' In 4-20 mode 819 is taken off before scaling, with factor 3 instead of
					' factor 0.
					strSelect = Format((intValue - 819) * gsngScaleFact(3), "00.000")
				Else
					strSelect = Format(intValue * gsngScaleFact(0), "00.000")
				End If
				lblPositionEmg.Text = strSelect

			Case 3
				intValue = hsbPositionSer.Value
				If optFollow420.Checked Then
					strSelect = Format((intValue - 819) * gsngScaleFact(2), "00.000")
					' At 818 the value would be one count below zero, so it is shown as zero.
					If intValue = 818 Then strSelect = "00.000"
				Else
					strSelect = Format(intValue * gsngScaleFact(1), "00.000")
				End If
				lblPositionSer.Text = strSelect

				' The two follow-mode options are enabled only while the reference slider is at
				' its lowest setting for the mode: 0 when 10 V is checked, 818 otherwise.
				If optFollow10v.Checked Then
					If hsbPositionSer.Value = 0 Then
						optFollow420.Enabled = True
						optFollow10v.Enabled = True
					Else
						optFollow420.Enabled = False
						optFollow10v.Enabled = False
					End If
				Else
					If hsbPositionSer.Value = 818 Then
						optFollow420.Enabled = True
						optFollow10v.Enabled = True
					Else
						optFollow420.Enabled = False
						optFollow10v.Enabled = False
					End If
				End If

		End Select
	End Sub

	Public Sub AllCurrentHsb(ByVal bytIndex As Byte)
		Dim intCurrentHex As Integer
		Dim sngCurAmps As Single

		Select Case bytIndex
			Case 1
				intCurrentHex = hsbCurrentPeak.Value
			Case 2
				intCurrentHex = hsbCurrentHome.Value
			Case 3
				intCurrentHex = hsbCurrentSeat.Value
		End Select

		If intCurrentHex <> 0 Then
			' Amps per count depend on the model text. For model "8", 1024 counts give 4.0018,
			' shown as "04.00". A zero value or an unlisted model leaves 0 and shows "00.00".
			If gstrModel = "8" Or gstrModel = "8v" Then
				sngCurAmps = intCurrentHex * 0.003908
			ElseIf gstrModel = "15" Or gstrModel = "15v" Then
				sngCurAmps = intCurrentHex * 0.007328
			ElseIf gstrModel = "35" Then
				sngCurAmps = intCurrentHex * 0.017098
			ElseIf gstrModel = "20" Then
				sngCurAmps = intCurrentHex * 0.0097703
			End If
		End If

		Select Case bytIndex
			Case 1
				lblCurrentPeak.Text = Format(sngCurAmps, "00.00")
			Case 2
				lblCurrentHome.Text = Format(sngCurAmps, "00.00")
			Case 3
				lblCurrentSeat.Text = Format(sngCurAmps, "00.00")
		End Select

	End Sub

    Public Sub AllSpeedHsb(ByVal bytIndex As Byte)
        Dim intSpdValue As Integer
        ' Val of an empty or non-numeric lead gives 0, so every speed then shows "00.00".
        Dim sngLead As Single = Val(txtLead.Text)

        'New equation. 10/03/2011
        Select Case bytIndex
            Case 1
                intSpdValue = hsbSpdExt.Value
                lblSpdExt.BackColor = Color.Yellow
                ' Speed is the slider value * 0.02443 * lead. For example, 1000 with a lead of 0.2
                ' gives 4.886, shown as "04.89".
                Dim sngExtSpeed As Single = (intSpdValue * 0.02443 * sngLead)
                lblSpdExt.Text = Format(sngExtSpeed, "00.00")
            Case 2
                intSpdValue = hsbSpdHome.Value
                lblSpdHome.BackColor = Color.Yellow
                Dim sngHomeSpeed As Single = intSpdValue * 0.02443 * sngLead
                lblSpdHome.Text = Format(sngHomeSpeed, "00.00")
            Case 3
                intSpdValue = hsbSpdMoveLOR.Value
                lblSpdMoveLOR.BackColor = Color.Yellow
                Dim sngMoveLORSpd As Single = intSpdValue * 0.02443 * sngLead
                lblSpdMoveLOR.Text = Format(sngMoveLORSpd, "00.00")
            Case 4
                intSpdValue = hsbSpdRet.Value
                lblSpdRet.BackColor = Color.Yellow
                Dim sngRetSpeed As Single = intSpdValue * 0.02443 * sngLead
                lblSpdRet.Text = Format(sngRetSpeed, "00.00")

        End Select

        ' Every speed refresh marks the label yellow and updates the change indicator.
        ' mnuOpen_Click restores the colour afterwards.
        ChangeIndicator()

    End Sub

    ''' <summary>
    ''' Shifts a byte one bit right through a carry: the incoming carry sets bit 7 and bit 0 becomes
    ''' the outgoing carry. For &amp;H03 with the carry set, the result is &amp;H81 and the carry
    ''' stays set.
    ''' </summary>
    Public Function ShiftRight(ByVal bytHexbyte As Byte, ByRef blnCarry As Boolean) As Byte
        Dim bytHexbyteShift As Byte
        bytHexbyteShift = Int(bytHexbyte / 2)
        If blnCarry Then bytHexbyteShift = bytHexbyteShift + &H80

        If BitSet(bytHexbyte).Substring(7, 1) = "1" Then
            blnCarry = True
        Else
            blnCarry = False
        End If

        ShiftRight = bytHexbyteShift

    End Function

    Public Sub MainErrTrap()
        Dim strErrMsg As String
        ' The port is closed and the cursor reset before the message, so a failed exchange does
        ' not leave the port open.
        If srlPort.IsOpen Then srlPort.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        strErrMsg = "Error #"
        ' Err is filled from the exception caught in the calling Catch block, so its number
        ' selects the extra hint below.
        strErrMsg = strErrMsg & Err.Number.ToString & vbCrLf
        strErrMsg = strErrMsg & Err.Description

        Select Case Err.Number

            Case 8006, 8010
                strErrMsg = strErrMsg & "." & vbCrLf & " Change comport and retry."
                lblMainStatus.Text = " Communication terminated . . ."

            Case 8002
                strErrMsg = "Selected comport is not available"
                strErrMsg = strErrMsg & "." & vbCrLf & " Change comport and retry."
                lblMainStatus.Text = " Communication terminated . . ."

            Case 8012
                strErrMsg = strErrMsg & "." & vbCrLf & " Another application/device is using" & vbCrLf & " the selected port."
                lblMainStatus.Text = " Communication terminated . . ."

            Case 5
                ' This case replaces the whole message rather than adding to it.
                strErrMsg = " Invalid data received."

        End Select

        MessageBox.Show(strErrMsg, "General Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Public Sub FileErrTrap()
        Dim strErrMsg As String

        ' FileClose with no arguments closes every file opened with FileOpen.
        FileClose()
        strErrMsg = "Error #" & Str(Err.Number) & vbCr
        strErrMsg = strErrMsg & Err.Description
        MessageBox.Show(strErrMsg, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' The register is two bytes, with bytData(1) the high byte and bytData(2) the low byte, both
    ''' starting at &amp;HFF. Each character is XORed into the low byte, then shifted right 8 times.
    ''' Whenever a 1 is shifted out, the register is XORed with &amp;HA001. The result is returned
    ''' low byte first.
    ''' </summary>
    Public Sub CRC16(ByVal strHexData As String, ByRef strCRCCode As String)
        'Declaration
        Dim bytProcChar As Byte
        Dim bytData() As Byte
        Dim bytIndex As Byte
        Dim blnCarryFlag As Boolean
        Dim bytPolynomial(2) As Byte
        ' A Byte length limits strHexData to 255 characters. Longer input overflows on assignment.
        Dim bytLength As Byte

        ReDim bytData(2)
        bytLength = strHexData.Length

        For bytIndex = 1 To 2
            bytData(bytIndex) = &HFF
        Next

        bytPolynomial(1) = &HA0
        bytPolynomial(2) = &H1

        For bytChkCode As Byte = 0 To bytLength - 1
            bytProcChar = Asc(strHexData.Substring(bytChkCode, 1))

            'XOR with LSB
            bytData(2) = bytProcChar Xor bytData(2)
            'CRC16
            For CRCCount As Byte = 1 To 8
                ' The high byte is shifted first, so its outgoing bit moves into bit 7 of the low
                ' byte. The carry left after the low byte decides the polynomial XOR.
                For bytIndex = 1 To 2
                    bytData(bytIndex) = ShiftRight(bytData(bytIndex), blnCarryFlag)
                Next

                If blnCarryFlag Then
                    For bytIndex = 1 To 2
                        bytData(bytIndex) = bytPolynomial(bytIndex) Xor bytData(bytIndex)
                    Next
                End If
                'reset carry flag
                blnCarryFlag = False
            Next
        Next
        strCRCCode = Chr(bytData(2)) & Chr(bytData(1))
    End Sub

    ''' <summary>
    ''' Returns the byte as an 8-character binary string, most significant bit first: &amp;HA5 gives
    ''' "10100101". ShiftRight reads character 7 as bit 0.
    ''' </summary>
    Public Function BitSet(ByVal bytDecbyte As Byte) As String
        Dim bytCounter As Byte
        Dim bytPower As Byte
        Dim bytTemp As Byte
        Dim strBitValue As String

        bytPower = &H80
        bytTemp = bytDecbyte
        strBitValue = "00000000"

        For bytCounter = 1 To 8
            ' Each power from 128 down is taken away when it fits, which sets the matching
            ' character.
            If bytTemp >= bytPower Then
                Mid(strBitValue, bytCounter, 1) = "1"
                bytTemp = bytTemp - bytPower
            End If
            bytPower = bytPower / 2
        Next

        BitSet = strBitValue
    End Function

    Public Sub ResetColor()
        chkResZero.BackColor = Color.Silver
        chkTorque.BackColor = Color.Silver
        opt4maExt.BackColor = Color.Silver
        opt4maRet.BackColor = Color.Silver

        optFailRet.BackColor = Color.Silver
        optFailExt.BackColor = Color.Silver
        optFailDisengage.BackColor = Color.Silver
        optFailHold.BackColor = Color.Silver

        optFollow420.BackColor = Color.Silver
        optFollow10v.BackColor = Color.Silver

        optHomeRet.BackColor = Color.Silver
        optHomeExt.BackColor = Color.Silver
        optHomeStallLimit.BackColor = Color.Silver
        optHomeLimit.BackColor = Color.Silver
        optHomeStall.BackColor = Color.Silver
        optHomeLVDT.BackColor = Color.Silver
        optUseLVDT.BackColor = Color.Silver
        ' Stroke and lead are reset only when gblnReset is set. Otherwise their highlight is kept.
        If gblnReset Then
            txtStroke.BackColor = Color.White
            txtLead.BackColor = Color.White
        End If

        lblAccel.BackColor = Color.White
        lblGainScale.BackColor = Color.White

        lblGainDerv.BackColor = Color.White
        lblGainIntg.BackColor = Color.White
        lblGainProp.BackColor = Color.White
        lblCurrentPeak.BackColor = Color.White
        lblCurrentHome.BackColor = Color.White
        lblCurrentSeat.BackColor = Color.White

        lblCutoffLT.BackColor = Color.White
        lblCutoffUT.BackColor = Color.White
        lblDeadband.BackColor = Color.White
        lblFaultDelay.BackColor = Color.White
        lblFollowError.BackColor = Color.White
        lblOffset.BackColor = Color.White
        lblOffsetHome.BackColor = Color.White
        lblPositionEmg.BackColor = Color.White
        lblPositionExt.BackColor = Color.White
        lblPositionRet.BackColor = Color.White
        lblPositionSer.BackColor = Color.White
        lblPwrOnDelay.BackColor = Color.White
        lblSpdExt.BackColor = Color.White
        lblSpdRet.BackColor = Color.White
        lblSpdMoveLOR.BackColor = Color.White
        lblSpdHome.BackColor = Color.White

    End Sub
End Class
