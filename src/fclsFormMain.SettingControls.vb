' Manages the settings panel of the main form: sliders show a scaled reading in their label and
' mark it yellow as changed, label double-clicks send one setting, three buttons send positions,
' and the form's load and closing steps run here. Each send picks its protocol from the R/S
' version options. Version S goes through OmniSend with a register number and a data string;
' version R goes through SingleSend with a parameter index. The send buttons first settle the
' connection, either through CommSetup when auto-detect is on or by opening srlPort and reading
' the version options. Option Compare Text makes every string comparison here ignore case,
' including the version letters and model strings.
Option Compare Text

Imports System.IO.Ports
Imports VB = Microsoft.VisualBasic

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the extend position. The connection block is repeated in the other two send buttons.
    ''' With auto-detect on, CommSetup chooses the port and version and may clear blnSelection,
    ''' which closes the port and stops before anything is sent. With auto-detect off, the port is
    ''' opened as it stands and the version comes from the option buttons.
    ''' </summary>
    Private Sub btnSendPosExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendPosExt.Click
        Dim blnSelection As Boolean = True
        Dim bytCommand As Byte
        Dim bytBytes As Byte
        Dim intData As Integer
        Dim strData As String
        Try
            'check comm infomation box
            If mnuAutoDetect.Checked = True Then
                ' blnSelection starts True, and only a False value after this call ends the
                ' handler.
                Call CommSetup(blnSelection)
                If blnSelection = False Then
                    If srlPort.IsOpen = True Then srlPort.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                ' After CommSetup, gstrVersion is read as two characters. The first goes to
                ' lblVersion, and the second (R or S) replaces gstrVersion and checks the matching
                ' option. A string shorter than two characters makes Substring throw, and the
                ' Catch hands that to MainErrTrap.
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
                ' Select Case True takes the first checked option. If neither is checked,
                ' gstrVersion keeps whatever value it had before.
                Select Case True
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                ' With this threshold, SerialPort raises DataReceived only once at least 256 bytes
                ' sit in its receive buffer.
                srlPort.ReceivedBytesThreshold = 256
                ' ScaleFactor runs after gstrVersion is set, the same order the Load handler
                ' keeps.
                Call ScaleFactor()
            End If

            ' Both receive globals are cleared before each send, so the reply that follows starts
            ' from an empty string and an unset flag.
            gstrRxd = ""
            gblnReceived = False
            'change the background color when the button is pushed
            With lblPositionExt
                .BackColor = Color.Blue
                .ForeColor = Color.White
                ' Refresh repaints the blue label at once; otherwise the colour change would not
                ' appear before the send holds the UI thread.
                .Refresh()
            End With

            'look to see which version is being used
            Select Case gstrVersion
                ' Version S writes the slider value to register 36 with a count of 1, setting
                ' gblnVersionS before OmniSend runs.
                Case "S"
                    bytCommand = 36
                    bytBytes = 1
                    intData = hsbPositionExt.Value
                    strData = CharData(intData)
                    gblnVersionS = True
                    Call OmniSend(bytCommand, bytBytes, strData)
                Case "R"
                    ' Version R sends parameter 31 by index only; the slider value is not passed.
                    Call SingleSend(31)
            End Select

            'change the background color back to normal
            With lblPositionExt
                ' The label goes back to white after either branch, with no gblnSent check like
                ' the one in the double-click handlers.
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With
        Catch ex As Exception
            ' Exceptions from CommSetup, port opening or the send itself all end here.
            Call MainErrTrap()
        End Try
    End Sub
    ''' <summary>
    ''' Sends the retract position through the same connection steps as the extend button; only the
    ''' slider, label, register 35 and parameter 30 differ.
    ''' </summary>
    Private Sub btnSendPosRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendPosRet.Click
        Dim blnSelection As Boolean = True
        Dim bytCommand As Byte
        Dim bytBytes As Byte
        Dim intData As Integer
        Dim strData As String
        Try
            'check comm infomation box
            If mnuAutoDetect.Checked = True Then
                Call CommSetup(blnSelection)
                If blnSelection = False Then
                    If srlPort.IsOpen = True Then srlPort.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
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
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                srlPort.ReceivedBytesThreshold = 256
                Call ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False
            'change the background color when the button is pushed
            With lblPositionRet
                .BackColor = Color.Blue
                .ForeColor = Color.White
                .Refresh()
            End With

            'look to see which version is being used
            Select Case gstrVersion
                Case "S"
                    bytCommand = 35
                    bytBytes = 1
                    intData = hsbPositionRet.Value
                    strData = CharData(intData)
                    gblnVersionS = True
                    Call OmniSend(bytCommand, bytBytes, strData)
                Case "R"
                    Call SingleSend(30)
            End Select

            'change the background color back to normal
            With lblPositionRet
                .BackColor = Color.White
                .ForeColor = Color.Black
            End With
        Catch ex As Exception
            Call MainErrTrap()
        End Try
    End Sub
    ''' <summary>
    ''' Sends the hsbPositionSer value. The slider is read in its declaration, before CommSetup
    ''' runs, and unlike the other send buttons this one never turns its label blue.
    ''' </summary>
    Private Sub btnSendRefSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendRefSource.Click
        Dim blnSelection As Boolean = True
        Dim intData As Integer = hsbPositionSer.Value
        Dim strData As String
        Dim bytCommand, bytBytes As Byte
        Try
            'check comm infomation box
            If mnuAutoDetect.Checked = True Then
                Call CommSetup(blnSelection)
                If blnSelection = False Then
                    If srlPort.IsOpen = True Then srlPort.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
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
                    Case optVersionR.Checked
                        gstrVersion = "R"
                    Case optVersionS.Checked
                        gstrVersion = "S"
                End Select
                srlPort.ReceivedBytesThreshold = 256
                Call ScaleFactor()
            End If

            gstrRxd = ""
            gblnReceived = False
            'look to see which version is being used
            Select Case gstrVersion
                Case "S"
                    bytCommand = 29
                    bytBytes = 1
                    gblnVersionS = True
                    ' 818 is the value that hsbPositionSer_ValueChanged shows as "00.000" in 4–20
                    ' mode. It is sent as two null characters rather than through CharData.
                    If intData = 818 Then
                        strData = vbNullChar & vbNullChar
                    Else
                        strData = CharData(intData)
                    End If
                    OmniSend(bytCommand, bytBytes, strData)
                    ' The label is whitened straight after the send, whatever gblnSent holds.
                    lblPositionSer.BackColor = Color.White
                Case "R"
                    SingleSend(32)
                    lblPositionSer.BackColor = Color.White
            End Select
        Catch ex As Exception
            Call MainErrTrap()
        End Try
    End Sub
    ''' <summary>
    ''' Clicking only marks the box yellow as changed; nothing is sent from this handler.
    ''' </summary>
    Private Sub chkResZero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResZero.Click
        Call ChangeIndicator()
        chkResZero.BackColor = Color.Yellow
    End Sub
    Private Sub chkTorque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTorque.Click
        Call ChangeIndicator()
        chkTorque.BackColor = Color.Yellow
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' An empty box skips the question; otherwise only a Yes clears the text.
        If txtComments.Text = "" Then Exit Sub
        If MessageBox.Show("Are you sure?", "Clear comments", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        txtComments.Text = ""
    End Sub
    Private Sub fclsFormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' gblnSaved False means a control changed since the last save, so a three-way question is
        ' asked; otherwise a plain Yes/No confirmation is enough.
        If gblnSaved = False Then
            Select Case MessageBox.Show("Control values have changed, save before exiting?", "Confirm Exit", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    ' PerformClick runs the Save menu's handler, and then the close is cancelled,
                    ' so the user has to close again after saving. That second close only takes
                    ' the plain confirmation path if the save handler has set gblnSaved.
                    mnuSave.PerformClick()
                    e.Cancel = True
                Case Windows.Forms.DialogResult.No
                    e.Cancel = False
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        Else
            Select Case MessageBox.Show("Are you sure?", "Confirm Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    e.Cancel = False
                Case Windows.Forms.DialogResult.No
                    e.Cancel = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form. InitRead runs first, the version is taken from the options before the
    ''' defaults run, and the serial encoding is set last, before any send can happen.
    ''' </summary>
    Private Sub fclsFormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bytIndex As Byte

        Call InitRead()
        gblnNeeded = True
        ' ScaleFactor, which the defaults run, reads the firmware version as the drive jobs set it.
        Select Case True
            Case optVersionR.Checked
                gstrVersion = "R"
            Case optVersionS.Checked
                gstrVersion = "S"
        End Select
        mnuDefault.PerformClick()
        ' gstrModel is set after mnuDefault runs, so "8" is the model in force when the form
        ' opens; the cutoff handlers compare it against "8v" and "15v".
        gstrModel = "8"
        optFollow10v.Text = " Follow external -10v to +10v"
        'create disable controls
        For bytIndex = 1 To 3
            Call AllCurrentHsb(bytIndex)
        Next
        Call ResetColor()
        ' Chr builds characters 128 to 255 through the ANSI code page of the current culture, and
        ' this encoding writes them back through the same code page. Such byte values therefore
        ' reach the port unchanged. The SerialPort default, ASCII, would turn each of them into "?".
        srlPort.Encoding = System.Text.Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage)
    End Sub
    Private Sub hsbAccel_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbAccel.ValueChanged
        Dim intValue As Integer
        intValue = hsbAccel.Value
        ' The slider holds hundredths. For example, 150 becomes 1.5 and is shown as "01.50".
        lblAccel.Text = Format(intValue * 0.01, "00.00")
        Call ChangeIndicator()
        lblAccel.BackColor = Color.Yellow
    End Sub
    Private Sub hsbCurrentHome_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbCurrentHome.ValueChanged
        Call AllCurrentHsb(2)
        Call ChangeIndicator()
        lblCurrentHome.BackColor = Color.Yellow
    End Sub
    Private Sub hsbCurrentPeak_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbCurrentPeak.ValueChanged
        Dim intPeak As Integer = hsbCurrentPeak.Value
        ' Seat's maximum follows Peak plus 9. Since the highest value a user can reach on a
        ' scrollbar is Maximum − LargeChange + 1, a LargeChange of 10 would let Seat go up to
        ' exactly the Peak value.
        hsbCurrentSeat.Maximum = intPeak + 9
        ' Index 1 is Peak's entry in AllCurrentHsb; Home passes 2 and Seat passes 3.
        Call AllCurrentHsb(1)
        Call ChangeIndicator()
        lblCurrentPeak.BackColor = Color.Yellow
    End Sub
    Private Sub hsbCurrentSeat_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbCurrentSeat.ValueChanged
        Call AllCurrentHsb(3)
        Call ChangeIndicator()
        lblCurrentSeat.BackColor = Color.Yellow
    End Sub
    Private Sub hsbCutoffLT_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbCutoffLT.ValueChanged
        Dim intCut As Integer = hsbCutoffLT.Value
        Dim strData As String
        Dim strSign As String = ""
        If optFollow10v.Checked = True Then
            ' Models 8v and 15v are centred on 4096 and scaled by 409.6. Any other model is
            ' centred on 2048, scaled by 204.8, and shown with a fixed "+" sign.
            If gstrModel = "8v" Or gstrModel = "15v" Then
                intCut = Math.Abs(intCut - 4096)
            Else
                intCut = Math.Abs(intCut - 2048)
                strSign = "+"
            End If
        End If
        If optFollow10v.Checked = True Then
            If gstrModel = "8v" Or gstrModel = "15v" Then
                ' Example for 8v: slider 6144 gives |6144 − 4096| = 2048, and 2048 / 409.6 = 5,
                ' shown as "05.00".
                strData = Format(intCut / 409.6, "00.00")
            Else
                ' Example for other models: slider 0 gives 2048 / 204.8 = 10, shown as "+10.00".
                strData = Format(intCut / 204.8, "00.00")
            End If
        Else
            ' Outside 10v follow mode there is no centring and no sign. Slider 1024 gives 1024 /
            ' 256 + 4 = 8, shown as "08.00".
            strData = Format(intCut / 256 + 4, "00.00")
        End If
        lblCutoffLT.Text = strSign + strData

        Call ChangeIndicator()
        lblCutoffLT.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Mirrors the lower cutoff handler, except that models other than 8v and 15v get a fixed "-"
    ''' sign.
    ''' </summary>
    Private Sub hsbCutoffUT_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbCutoffUT.ValueChanged
        Dim intCut As Integer = hsbCutoffUT.Value
        Dim strData As String
        Dim strSign As String = ""
        If optFollow10v.Checked = True Then
            If gstrModel = "8v" Or gstrModel = "15v" Then
                intCut = Math.Abs(intCut - 4096)
            Else
                intCut = Math.Abs(intCut - 2048)
                strSign = "-"
            End If
        End If
        If optFollow10v.Checked = True Then
            If gstrModel = "8v" Or gstrModel = "15v" Then
                strData = Format(intCut / 409.6, "00.00")
            Else
                strData = Format(intCut / 204.8, "00.00")
            End If
        Else
            strData = Format(intCut / 256 + 4, "00.00")
        End If
        lblCutoffUT.Text = strSign + strData

        Call ChangeIndicator()
        lblCutoffUT.BackColor = Color.Yellow
    End Sub
    Private Sub hsbDeadband_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbDeadband.ValueChanged
        Dim intValue As Integer
        Dim sngValue As Single
        intValue = hsbDeadband.Value
        ' Example: slider 100 × 0.02448 = 2.448, shown as "2.45".
        sngValue = intValue * 0.02448
        lblDeadband.Text = Format(sngValue, "0.00")
        Call ChangeIndicator()
        lblDeadband.BackColor = Color.Yellow
    End Sub
    Private Sub hsbFaultDelay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbFaultDelay.ValueChanged
        Dim intValue As Integer
        intValue = hsbFaultDelay.Value
        ' Example: slider 4094 / 409.4 gives "10.00".
        lblFaultDelay.Text = Format(intValue / 409.4, "0.00")
        Call ChangeIndicator()
        lblFaultDelay.BackColor = Color.Yellow
    End Sub
    Private Sub hsbFollowError_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbFollowError.ValueChanged
        Dim intValue As Integer
        intValue = hsbFollowError.Value
        ' Example: slider 4095 / 40.95 = 100, shown as "100".
        lblFollowError.Text = Format(intValue / 40.95, "000")
        Call ChangeIndicator()
        lblFollowError.BackColor = Color.Yellow
    End Sub
    Private Sub hsbGainDerv_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbGainDerv.ValueChanged
        Dim intValue As Integer
        intValue = hsbGainDerv.Value
        ' The three gains are shown as raw slider values padded to three digits; only their send
        ' registers differ.
        lblGainDerv.Text = Format(intValue, "000")
        Call ChangeIndicator()
        lblGainDerv.BackColor = Color.Yellow
    End Sub
    Private Sub hsbGainIntg_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbGainIntg.ValueChanged
        Dim intValue As Integer
        intValue = hsbGainIntg.Value
        lblGainIntg.Text = Format(intValue, "000")
        Call ChangeIndicator()
        lblGainIntg.BackColor = Color.Yellow
    End Sub
    Private Sub hsbGainProp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbGainProp.ValueChanged
        Dim intValue As Integer
        intValue = hsbGainProp.Value
        lblGainProp.Text = Format(intValue, "000")
        Call ChangeIndicator()
        lblGainProp.BackColor = Color.Yellow
    End Sub
    Private Sub hsbGainScale_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbGainScale.ValueChanged
        Dim intValue As Integer
        intValue = hsbGainScale.Value
        ' Example: slider 255 × 0.3882 = 98.99, which Format rounds to "99".
        lblGainScale.Text = Format(intValue * 0.3882, "00")
        Call ChangeIndicator()
        lblGainScale.BackColor = Color.Yellow
    End Sub
    Private Sub hsbOffset_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbOffset.ValueChanged
        Dim intValue As Integer = hsbOffset.Value
        Dim strValue, strSign As String
        ' Sign and magnitude are formatted separately so that zero shows as "00" with no sign. For
        ' example, −5 shows "-05" and 7 shows "+07".
        If intValue < 0 Then
            strSign = "-"
        Else
            strSign = "+"
        End If
        intValue = Math.Abs(intValue)
        strValue = Format(intValue, "00")
        If strValue <> "00" Then strValue = strSign + strValue
        lblOffset.Text = strValue
        Call ChangeIndicator()
        lblOffset.BackColor = Color.Yellow
    End Sub
    Private Sub hsbOffsetHome_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbOffsetHome.ValueChanged
        ' AllPositionHsb gets index 1 from the home offset slider and index 2 from the emergency
        ' position slider.
        Call AllPositionHsb(1)
        Call ChangeIndicator()
        lblOffsetHome.BackColor = Color.Yellow
    End Sub
    Private Sub hsbPositionEmg_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbPositionEmg.ValueChanged
        Call AllPositionHsb(2)
        Call ChangeIndicator()
        lblPositionEmg.BackColor = Color.Yellow
    End Sub
    Private Sub hsbPositionExt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbPositionExt.ValueChanged
        Dim intData As Integer = hsbPositionExt.Value
        Dim strData As String
        ' The value is shown as at least four hex digits, so 255 becomes "00FF". PadLeft never
        ' shortens a string, so a longer hex value keeps all its digits.
        strData = Hex(intData)
        strData = strData.PadLeft(4, "0"c)
        lblPositionExt.Text = strData
        Call ChangeIndicator()
        lblPositionExt.BackColor = Color.Yellow
    End Sub
    Private Sub hsbPositionRet_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbPositionRet.ValueChanged
        Dim intData As Integer = hsbPositionRet.Value
        Dim strData As String
        strData = Hex(intData)
        strData = strData.PadLeft(4, "0"c)
        lblPositionRet.Text = strData
        Call ChangeIndicator()
        lblPositionRet.BackColor = Color.Yellow
    End Sub
    Private Sub hsbPositionSer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbPositionSer.ValueChanged
        Dim strDisplayValue As String
        Dim intValue As Integer = hsbPositionSer.Value
        'change the UI and enables for this control
        If optFollow420.Checked = True Then
            ' In 4–20 mode, 819 is the zero point and the offset is scaled by gsngScaleFact(2); in
            ' the other mode, scaling by gsngScaleFact(1) starts from 0. Slider 819 shows
            ' "00.000", and 818, which would come out as one step below zero, is forced to
            ' "00.000" as well.
            strDisplayValue = Format((intValue - 819) * gsngScaleFact(2), "00.000")
            If intValue = 818 Then strDisplayValue = "00.000"
        Else
            strDisplayValue = Format((intValue * gsngScaleFact(1)), "00.000")
        End If
        lblPositionSer.Text = strDisplayValue
        ' The follow-mode options can be switched only while the slider sits at the current mode's
        ' zero: 0 in 10v mode, 818 otherwise.
        If optFollow10v.Checked = True Then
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
        Call ChangeIndicator()
        lblPositionSer.BackColor = Color.Yellow
    End Sub
    Private Sub hsbPwrOnDelay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbPwrOnDelay.ValueChanged
        Dim intValue As Integer
        intValue = hsbPwrOnDelay.Value
        ' The slider holds tenths. For example, 25 is shown as "02.5".
        lblPwrOnDelay.Text = Format(intValue / 10, "00.0")
        Call ChangeIndicator()
        lblPwrOnDelay.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' The four speed sliders share AllSpeedHsb with indices 1 to 4 for extend, home, move and
    ''' retract. Unlike the other sliders, these handlers call neither ChangeIndicator nor a label
    ''' colour change.
    ''' </summary>
    Private Sub hsbSpdExt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbSpdExt.ValueChanged
        Call AllSpeedHsb(1)
    End Sub
    Private Sub hsbSpdHome_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbSpdHome.ValueChanged
        Call AllSpeedHsb(2)
    End Sub
    Private Sub hsbSpdMoveLOR_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbSpdMoveLOR.ValueChanged
        Call AllSpeedHsb(3)
    End Sub
    Private Sub hsbSpdRet_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbSpdRet.ValueChanged
        Call AllSpeedHsb(4)
    End Sub
    ''' <summary>
    ''' Sends the acceleration setting. Version S writes two registers, one holding a derived
    ''' four-byte value and one holding the raw slider value; version R sends parameter 12.
    ''' </summary>
    Private Sub lblAccel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAccel.DoubleClick
        Dim intValue As Integer
        Dim sngScale As Single
        Dim bytData1, bytData2, bytDataSpd1, bytDataSpd2 As Byte
        Dim strData, strData1, strData2 As String
        Dim intLimit As Integer
        Dim lngSpd As Long
        ' A white label means its value is already sent, so double-clicking an unchanged value
        ' does nothing.
        If lblAccel.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' gblnSent is cleared before sending, and the label is whitened only if the send path has
        ' set it True again; otherwise the label stays yellow.
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbAccel.Value
                sngScale = intValue / 6
                If intValue <> 0 Then
                    ' Int keeps the whole part of the quotient; the next steps take what is left
                    ' over. Example: slider 100 gives sngScale 16.667, and 51.2 / 16.667 = 3.072,
                    ' so intLimit is 3.
                    intLimit = Int(51.2 / sngScale)
                    strData = Hex(intLimit)
                    strData = strData.PadLeft(4, "0"c)
                    strData1 = strData.Substring(0, 2)
                    strData2 = strData.Substring(2, 2)
                    bytData2 = Val("&H" & strData1)
                    bytData1 = Val("&H" & strData2)
                    ' Continuing the example: (3.072 − 3) × 1000 gives 72, and 72 × 65 = 4680,
                    ' which is &H1248. The remainder is below 1, so this value stays at most 999 ×
                    ' 65 = 64935 and always fits four hex digits.
                    lngSpd = Int((51.2 / sngScale - intLimit) * 1000) * 65
                    strData = Hex(lngSpd)
                    strData = strData.PadLeft(4, "0"c)
                    strData1 = strData.Substring(0, 2)
                    strData2 = strData.Substring(2, 2)
                    bytDataSpd2 = Val("&H" & strData1)
                    bytDataSpd1 = Val("&H" & strData2)
                    ' Four characters are built: the whole part high byte first, then the scaled
                    ' remainder high byte first. For slider 100 these are &H00, &H03, &H12 and
                    ' &H48.
                    strData = Chr(bytData2) & Chr(bytData1) & Chr(bytDataSpd2) & Chr(bytDataSpd1)
                Else
                    ' Slider 0 would make sngScale zero and the division above fail, so a fixed
                    ' four-character pattern is sent instead.
                    strData = Chr(7) & Chr(255) & Chr(255) & Chr(255)
                End If

                ' Register 5 takes the four characters with a count of 2, against a count of 1 for
                ' the two-character strings built elsewhere. Register 30 then takes the raw slider
                ' value.
                Call OmniSend(5, 2, strData)
                strData = CharData(intValue)
                Call OmniSend(30, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(12)
        End Select
        If gblnSent = False Then Exit Sub
        lblAccel.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' The single-value labels from here on share one pattern: version S sends the slider through
    ''' CharData to one register, version R sends one parameter index. Home current uses register 15
    ''' and parameter 6.
    ''' </summary>
    Private Sub lblCurrentHome_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentHome.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblCurrentHome.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbCurrentHome.Value
                strData = CharData(intValue)
                Call OmniSend(15, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(6)
        End Select
        If gblnSent = False Then Exit Sub
        lblCurrentHome.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Peak current uses register 3 and parameter 4. Seat's slider maximum depends on Peak, but
    ''' only Peak's value is sent here.
    ''' </summary>
    Private Sub lblCurrentPeak_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentPeak.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblCurrentPeak.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbCurrentPeak.Value
                strData = CharData(intValue)
                Call OmniSend(3, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(4)
        End Select
        If gblnSent = False Then Exit Sub
        lblCurrentPeak.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Seat current uses register 17 and parameter 14.
    ''' </summary>
    Private Sub lblCurrentSeat_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentSeat.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblCurrentSeat.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbCurrentSeat.Value
                strData = CharData(intValue)
                Call OmniSend(17, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(14)
        End Select
        If gblnSent = False Then Exit Sub
        lblCurrentSeat.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' The raw slider value is sent, not the volts shown in the label. The lower cutoff uses
    ''' register 21 and parameter 26.
    ''' </summary>
    Private Sub lblCutoffLT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCutoffLT.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblCutoffLT.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbCutoffLT.Value
                strData = CharData(intValue)
                Call OmniSend(21, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(26)
        End Select
        If gblnSent = False Then Exit Sub
        lblCutoffLT.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' The upper cutoff uses register 22 and parameter 27, again sending the raw slider value.
    ''' </summary>
    Private Sub lblCutoffUT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCutoffUT.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblCutoffUT.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbCutoffUT.Value
                strData = CharData(intValue)
                Call OmniSend(22, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(27)
        End Select
        If gblnSent = False Then Exit Sub
        lblCutoffUT.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub lblDeadband_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDeadband.DoubleClick
        Dim bytValue As Byte
        Dim strData As String
        If lblDeadband.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                ' The slider value is assigned to a Byte, so it must lie between 0 and 255; a
                ' larger value throws OverflowException on this conversion.
                bytValue = hsbDeadband.Value
                ' A null character goes before the value, giving the same two-character form that
                ' the other registers take.
                strData = vbNullChar + Chr(bytValue)
                Call OmniSend(13, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(9)
        End Select
        If gblnSent = False Then Exit Sub
        lblDeadband.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends the raw slider value, not the seconds shown in the label.
    ''' </summary>
    Private Sub lblFaultDelay_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFaultDelay.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblFaultDelay.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbFaultDelay.Value
                strData = CharData(intValue)
                Call OmniSend(25, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(29)
        End Select
        If gblnSent = False Then Exit Sub
        lblFaultDelay.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends the raw slider value rather than the scaled display.
    ''' </summary>
    Private Sub lblFollowError_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFollowError.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblFollowError.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbFollowError.Value
                strData = CharData(intValue)
                Call OmniSend(26, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(28)
        End Select
        If gblnSent = False Then Exit Sub
        lblFollowError.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' The gains map to registers 2, 1 and 0 for derivative, integral and proportional, and to R
    ''' parameters 24, 23 and 22.
    ''' </summary>
    Private Sub lblGainDerv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGainDerv.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblGainDerv.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbGainDerv.Value
                strData = CharData(intValue)
                Call OmniSend(2, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(24)
        End Select
        If gblnSent = False Then Exit Sub
        lblGainDerv.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub lblGainIntg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGainIntg.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblGainIntg.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbGainIntg.Value
                strData = CharData(intValue)
                Call OmniSend(1, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(23)
        End Select
        If gblnSent = False Then Exit Sub
        lblGainIntg.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub lblGainProp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGainProp.DoubleClick
        Dim intValue As Integer
        Dim strData As String
        If lblGainProp.BackColor = Color.White Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                intValue = hsbGainProp.Value
                strData = CharData(intValue)
                Call OmniSend(0, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(22)
        End Select
        If gblnSent = False Then Exit Sub
        lblGainProp.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends one setting: version S its register (DataDownload's order), version R its parameter
    ''' (OldDataDL's numbering) through SingleSend.
    ''' </summary>
    Private Sub lblSetting_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSpdExt.DoubleClick, lblSpdHome.DoubleClick, lblSpdMoveLOR.DoubleClick, lblSpdRet.DoubleClick, lblPositionEmg.DoubleClick, lblPwrOnDelay.DoubleClick, lblGainScale.DoubleClick, lblOffset.DoubleClick, lblOffsetHome.DoubleClick
        ' Every control in the Handles clause is a Label and has its own case below, so the cast
        ' succeeds and bytRegister and intIndex are always set.
        Dim lblSetting As Label = CType(sender, Label)
        Dim bytRegister As Byte
        Dim intIndex As Integer
        Dim strData As String = ""
        ' The white check comes before the cursor change, so an unchanged label leaves the cursor
        ' as it was.
        If lblSetting.BackColor = Color.White Then Exit Sub
        Select Case True
            Case sender Is lblOffset
                ' The low 16 bits, high byte first, as DataDownload sends a negative offset.
                bytRegister = 4 : intIndex = 8 : strData = CharData(hsbOffset.Value And &HFFFF)
            Case sender Is lblOffsetHome
                bytRegister = 7 : intIndex = 20 : strData = CharData(hsbOffsetHome.Value And &HFFFF)
            Case sender Is lblGainScale
                ' Gain scale is sent as a null character followed by Chr of the value, so its
                ' slider has to stay within 0 to 255.
                bytRegister = 11 : intIndex = 3 : strData = vbNullChar + Chr(hsbGainScale.Value)
            Case sender Is lblSpdExt
                bytRegister = 12 : intIndex = 2 : strData = CharData(hsbSpdExt.Value)
            Case sender Is lblSpdHome
                bytRegister = 14 : intIndex = 5 : strData = CharData(hsbSpdHome.Value)
            Case sender Is lblSpdMoveLOR
                bytRegister = 18 : intIndex = 10 : strData = CharData(hsbSpdMoveLOR.Value)
            Case sender Is lblSpdRet
                bytRegister = 19 : intIndex = 11 : strData = CharData(hsbSpdRet.Value)
            Case sender Is lblPositionEmg
                bytRegister = 23 : intIndex = 25 : strData = CharData(hsbPositionEmg.Value)
            Case sender Is lblPwrOnDelay
                bytRegister = 24 : intIndex = 21 : strData = CharData(hsbPwrOnDelay.Value)
        End Select
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gblnSent = False
        Select Case True
            Case optVersionS.Checked 'version S is checked
                ' Version S sends the register chosen above. Version R sends only the index, and
                ' strData goes unused.
                Call OmniSend(bytRegister, 1, strData)
            Case optVersionR.Checked
                Call SingleSend(intIndex)
        End Select
        If gblnSent = False Then Exit Sub
        lblSetting.BackColor = Color.White
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
