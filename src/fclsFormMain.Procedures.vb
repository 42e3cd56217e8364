Option Compare Text

Imports System.IO.Ports

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

#Region "PROCEDURES"

#Region "FILE OPERATIONS"

    '************************
    '*ROUTINE:    InitRead  *
    '*DATE:       06/29/09  *
    '************************
    Public Sub InitRead()
        Dim bytLineType As Byte
        Dim strFile As String = "CUSTOMER.INI"


        ' Any failure, including a short or non-numeric field below, goes to FileErrTrap. Controls
        ' already set keep their new state.
        Try
            'Initialize Serial Port from ini data read
            FileOpen(2, strFile, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)

            'Read in ini data
            Input(2, gstrFormName)
            ' The reads follow the file's field order. Reordering the file shifts every global,
            ' and the fixed offsets below then read the wrong text.
            Input(2, gstrMailName)
            Input(2, gstrPort)
            Input(2, gstrLine)
            Input(2, gstrOption)
            FileClose(2)

            'Line type
            bytLineType = gstrLine.Substring(9, 1)

            'Menu option
            Select Case gstrOption.Substring(8, 3)
                ' Option Compare Text makes these matches ignore case, so "xrd" also shows the
                ' duplex menu.
                Case "XRS"
                    mnuDuplex.Visible = False
                    mnuHyphen1.Visible = False
                Case "XRD"
                    mnuDuplex.Visible = True
                    mnuHyphen1.Visible = True
            End Select

            ' Mid$ is 1-based, so this is the 7th character, while the Substring calls count from
            ' 0.
            gstrTimes = Mid$(gstrOption, 7, 1)

            'COM port on ini
            Select Case gstrPort.Substring(8, 4)
                Case "COM1"
                    mnuCom1.Checked = True
                Case "COM2"
                    mnuCom2.Checked = True
                Case "COM3"
                    mnuCom3.Checked = True
                Case "COM4"
                    mnuCom4.Checked = True
                Case "COM5"
                    mnuCom5.Checked = True
            End Select
            'line type
            Select Case bytLineType
                ' Only 0 and 1 are handled. Any other digit leaves both menus and the status text
                ' as they were.
                Case 0
                    mnuRS232.Checked = True
                    mnuRS485.Checked = False
                    StatusBar1.Panels.Item(0).Text = " Line type: RS232 "
                Case 1
                    mnuRS485.Checked = True
                    mnuRS232.Checked = False
                    StatusBar1.Panels.Item(0).Text = " Line type: RS485 "
            End Select

            'set port parameters
            With srlPort
                ' Characters 9 to 12 are used even when they match no menu case. Only name and
                ' baud rate are set; other line settings keep the control's values.
                .PortName = gstrPort.Substring(8, 4)
                .BaudRate = 19200
            End With

            StatusBar1.Panels.Item(1).Text = "  Port setting: " & gstrPort.Substring(8, 4) & "  "

        Catch eFile As Exception
            'Close file open
            FileErrTrap()
        End Try

    End Sub

#End Region

    '*************************
    '*ROUTINE:    Default    *
    '*DATE:       03/05/07   *
    '*************************
    Public Sub DefaultScreen()

        'Save must be false right after download
        gblnSaved = True

        'Stroke Length
        txtStroke.Text = "06.000"
        ' txtStroke must be set before ScaleFactor, which reads it and sets the gain and offset
        ' ranges the values below must fit.
        txtLead.Text = "0.200"

        'Capture analog register position to compute scale value
        ScaleFactor()

        'Gain
        hsbGainProp.Value = 80
        hsbGainIntg.Value = 30
        hsbGainDerv.Value = 0

        'Current peak
        hsbCurrentPeak.Value = 1024

        'Driver Offset
        hsbOffset.Value = 0

        'Acceleration
        hsbAccel.Value = 0

        'Home Offset
        hsbOffsetHome.Value = 0

        'Motor Poles
        nudMPoles.Value = 6

        'Zero Box
        chkResZero.Checked = True

        'Gain Scale Factor
        hsbGainScale.Value = 3

        'Spd Extension
        hsbSpdExt.Value = 1024

        'Deadband
        hsbDeadband.Value = 0

        'Spd Home
        hsbSpdHome.Value = 123

        'I Home
        hsbCurrentHome.Value = 205

        'Gate Fail Option
        optFailHold.Checked = True

        'I Seat
        hsbCurrentSeat.Value = 205

        'Spd Move Low-or-Retract
        hsbSpdMoveLOR.Value = 227

        'Op Spd Retract
        hsbSpdRet.Value = 1024

        'Analog option
        opt4maRet.Checked = True

        'Duplex
        mnuDuplex.Checked = False

        'Home Option
        optHomeStall.Checked = True

        'Home Direction
        optHomeRet.Checked = True

        'Torque
        chkTorque.Checked = False

        'Follow Sel
        With optFollow420
            .Select()
            .PerformClick()
        End With

        'Cutoff Low Trip
        hsbCutoffLT.Value = 0

        'Cutoff Upper Trip
        hsbCutoffUT.Value = 4095

        'Retracted Pos
        hsbPositionRet.Value = 819

        'Extend
        hsbPositionExt.Value = 3276

        'Emergency Retract
        With hsbPositionEmg
            ' Minimum goes first so 819 is accepted. It is also the floor a received Emergency
            ' Retract must meet.
            .Minimum = 819
            .Value = 819
        End With

        'Power On Delay
        hsbPwrOnDelay.Value = 10

        'Fault Delay
        hsbFaultDelay.Value = 2047

        'Follow Error Pos
        hsbFollowError.Value = 4095

        'Checkboxes On Fault Frame
        FaultUncheck()

        ' Default fault map: only the column-1 box of each of the eight rows is checked.
        chkFltOutput11.Checked = True
        chkFltOutput21.Checked = True
        chkFltOutput31.Checked = True
        chkFltOutput41.Checked = True
        chkFltOutput51.Checked = True
        chkFltOutput61.Checked = True
        chkFltOutput71.Checked = True
        chkFltOutput81.Checked = True

        'Service
        With hsbPositionSer
            ' Same order for the service position, with a floor of 818.
            .Minimum = 818
            .Value = 818
        End With

    End Sub
    '*************************
    '*ROUTINE:    ScaleFactor*
    '*DATE:       05/21/09  *
    '*************************
    Public Sub ScaleFactor()
        Dim sngStroke As Single

        ' Val reads up to the first non-numeric character. Text with no leading number gives 0 and
        ' so zero scale factors.
        sngStroke = Val(txtStroke.Text)

        'Stroke Calibration
        Select Case gstrVersion.Substring(gstrVersion.Length - 1, 1)
            Case "R" 'Rotary
                'Compute scale value
                gsngScaleFact(0) = sngStroke / 4095
                gsngScaleFact(3) = sngStroke / 3276

                'Other max limits
                hsbPositionEmg.Maximum = 4104
                ' With a LargeChange of 10, the WinForms default, the user can drag a scroll bar
                ' only to Maximum minus 9. So 264 stops at 255, 4104 at 4095 and 59 at 50, while
                ' code can still set values up to Maximum.
                hsbGainDerv.Maximum = 264
                hsbGainIntg.Maximum = 264
                hsbGainProp.Maximum = 264
                hsbOffset.Minimum = -50
                hsbOffset.Maximum = 59

                'Negative Max limit
                If hsbOffset.Value > 50 Or hsbOffset.Value < -50 Then hsbOffset.Value = 0

            Case "S" 'Slide
                'Compute scale value
                gsngScaleFact(0) = sngStroke * 8 / 32767
                gsngScaleFact(3) = sngStroke * 8 / 31948

                'Other max limits
                hsbPositionEmg.Maximum = 32776
                ' Likewise 520 stops at 511 and 32776 at 32767 for the slide.
                hsbGainDerv.Maximum = 520
                hsbGainIntg.Maximum = 520
                hsbGainProp.Maximum = 520

                'Negative max limit
                hsbOffset.Minimum = -255
                hsbOffset.Maximum = 264

        End Select

        gsngScaleFact(1) = sngStroke / 4095
        gsngScaleFact(2) = sngStroke / 3276
    End Sub
    '*******************************
    '*ROUTINE:    KeyOK            *
    '*DATE:       05/27/07         *
    '*DESCRIPTION:KeyPress Ascii   *
    '*           testing for      *
    '*           readonly         *
    '*           keyin textbox    *
    '*******************************
    Public Function KeyOK(ByVal KeyAscii As Integer) As Boolean
        Dim blnValidKey As Boolean = True ' Assume valid key

        ' Backspace (8) and period (46) pass. Otherwise only digits 0 to 9 pass.
        If KeyAscii = 8 Or KeyAscii = 46 Then
            Return blnValidKey
        End If
        If KeyAscii < 48 OrElse KeyAscii > 57 Then
            blnValidKey = False ' Cancel invalid character
        End If

        ' Return the value

        Return blnValidKey

    End Function

#Region "DOWNLOAD/UPLOAD"

    '*********************************
    '*PROCEDURE    :DataUpload       *
    '*DATE         :05/09/09         *
    '*DESCRIPTION  :Retrieve uploaded*
    '*              data and display *
    '*              to corresponding *
    '*              textboxes       *
    '*CHANGED      :07/07/10        *
    '*REASON       :Add Slide Pos   *
    '*********************************
    Public Sub DataUpload(ByVal strHexData As String)
        Dim bytHighByte As Byte
        Dim bytLowByte As Byte
        Dim sngStroke As Single
        Dim sngLead As Single
        Dim lngPosWhole As Long


        'Check for length
        If strHexData.Length <> 74 Then Exit Sub

        'Gain Prop. -high
        bytHighByte = Asc(strHexData.Substring(0, 1))
        'Gain Prop. -low
        bytLowByte = Asc(strHexData.Substring(1, 1))
        ' Each field is two characters, high first: 0x01 and 0x2C give 300. A value outside the
        ' bar's Minimum to Maximum throws, nothing here catches it, and the rest of the block is
        ' skipped.
        hsbGainProp.Value = bytHighByte * 256 + bytLowByte

        'Gain Int. -high
        bytHighByte = Asc(strHexData.Substring(2, 1))
        'Gain Int. -low
        bytLowByte = Asc(strHexData.Substring(3, 1))
        hsbGainIntg.Value = bytHighByte * 256 + bytLowByte

        'Gain Deriv. -high
        bytHighByte = Asc(strHexData.Substring(4, 1))
        'Gain Deriv. -low
        bytLowByte = Asc(strHexData.Substring(5, 1))
        hsbGainDerv.Value = bytHighByte * 256 + bytLowByte

        'Current Peak. -high
        bytHighByte = Asc(strHexData.Substring(6, 1))
        'Current Peak -low
        bytLowByte = Asc(strHexData.Substring(7, 1))
        hsbCurrentPeak.Value = bytHighByte * 256 + bytLowByte

        'Retrieving Offset: Whole and fractional
        'These two kind of binds together
        'First we need to convert to Hex again
        'Then we convert the bytes into decimal using Val()

        'Offset     -high
        lngPosWhole = CByte(Asc(strHexData.Substring(8, 1)))
        'Offset -low
        bytLowByte = Asc(strHexData.Substring(9, 1))

        lngPosWhole = lngPosWhole * 256 + bytLowByte

        ' Val on a "&H" string of up to four hex digits yields a signed 16-bit value, so the two
        ' bytes come back as a two's-complement offset. 0xFFCE gives -50 and 0x0032 gives 50,
        ' where lngPosWhole itself would be 65486 and out of the bar's range.
        hsbOffset.Value = CInt(Val("&H" & Hex(lngPosWhole)))


        'Offset Home     -high
        lngPosWhole = CByte(Asc(strHexData.Substring(14, 1)))
        'Offset Home -low
        bytLowByte = Asc(strHexData.Substring(15, 1))

        lngPosWhole = lngPosWhole * 256 + bytLowByte

        ' Same signed 16-bit decode as the driver offset above.
        hsbOffsetHome.Value = CInt(Val("&H" & Hex(lngPosWhole)))

        'Retrieve Resistance to zero
        bytLowByte = Asc(strHexData.Substring(21, 1))

        If BitSet(bytLowByte).Substring(4, 1) = "1" Then
            chkResZero.Checked = True
        Else
            chkResZero.Checked = False
        End If

        'Gain Scale Factor -high
        bytHighByte = Asc(strHexData.Substring(22, 1))
        'Gain Scale Factor -low
        bytLowByte = Asc(strHexData.Substring(23, 1))
        hsbGainScale.Value = bytHighByte * 256 + bytLowByte

        'Speed Extension -high
        bytHighByte = Asc(strHexData.Substring(24, 1))
        'Speed Extension -low
        bytLowByte = Asc(strHexData.Substring(25, 1))
        hsbSpdExt.Value = bytHighByte * 256 + bytLowByte

        'Deadband -high
        bytHighByte = Asc(strHexData.Substring(26, 1))
        'Deadband -low
        bytLowByte = Asc(strHexData.Substring(27, 1))
        hsbDeadband.Value = bytHighByte * 256 + bytLowByte

        'Speed HOme -high
        bytHighByte = Asc(strHexData.Substring(28, 1))
        'Speed Home -low
        bytLowByte = Asc(strHexData.Substring(29, 1))
        hsbSpdHome.Value = bytHighByte * 256 + bytLowByte

        'Current Home
        'Get the 2 bytes
        bytHighByte = Asc(strHexData.Substring(30, 1))
        'Current Home -low
        bytLowByte = Asc(strHexData.Substring(31, 1))

        hsbCurrentHome.Value = bytHighByte * 256 + bytLowByte

        'Gate Fail        -high
        bytLowByte = Asc(strHexData.Substring(33, 1))

        ' Only the second character of this field is used. Values other than 0 to 3 leave the
        ' options as they were.
        Select Case bytLowByte
            Case 0
                optFailExt.Checked = True
            Case 1
                optFailRet.Checked = True
            Case 2
                optFailHold.Checked = True
            Case 3
                optFailDisengage.Checked = True
        End Select

        'I Seat-high
        bytHighByte = Asc(strHexData.Substring(34, 1))
        'I Seat-low
        bytLowByte = Asc(strHexData.Substring(35, 1))
        hsbCurrentSeat.Value = bytHighByte * 256 + bytLowByte

        'Spd Move Low-or-retract
        bytHighByte = Asc(strHexData.Substring(36, 1))
        bytLowByte = Asc(strHexData.Substring(37, 1))
        hsbSpdMoveLOR.Value = bytHighByte * 256 + bytLowByte

        'Op Speed Ret
        bytHighByte = Asc(strHexData.Substring(38, 1))
        bytLowByte = Asc(strHexData.Substring(39, 1))
        hsbSpdRet.Value = bytHighByte * 256 + bytLowByte

        'Home Option
        bytLowByte = Asc(strHexData.Substring(41, 1))

        ' A "1" at position 0 selects stall-limit homing, and the pair at positions 4 and 5 is
        ' then ignored.
        If BitSet(bytLowByte).Substring(0, 1) = "1" Then
            optHomeStallLimit.Checked = True
        Else
            Select Case BitSet(bytLowByte).Substring(4, 2)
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

        'Follow Sel
        If BitSet(bytLowByte).Substring(1, 1) = "1" Then
            'following 10volt 
            With optFollow10v
                ' PerformClick runs the button's Click handler, which setting Checked alone does
                ' not.
                .Checked = True
                .Select()
                .PerformClick()
            End With
        Else
            'following 4-20
            With optFollow420
                .Checked = True
                .Select()
                .PerformClick()
            End With
        End If

        'Torque Sel
        If BitSet(bytLowByte).Substring(2, 1) = "1" Then
            ' Inverted: a "1" here clears chkTorque.
            chkTorque.Checked = False
        Else
            chkTorque.Checked = True
        End If

        'Home Direction
        If BitSet(bytLowByte).Substring(3, 1) = "1" Then
            optHomeExt.Checked = True
        Else
            optHomeRet.Checked = True
        End If

        'Duplex
        If BitSet(bytLowByte).Substring(6, 1) = "1" Then
            mnuDuplex.Checked = True
        Else
            mnuDuplex.Checked = False
        End If

        'Analog Option
        If BitSet(bytLowByte).Substring(7, 1) = "1" Then
            opt4maExt.Checked = True
        Else
            opt4maRet.Checked = True
        End If

        'Cutoff Low Trip -high
        bytHighByte = Asc(strHexData.Substring(42, 1))
        'Cutoff Low Trip -low
        bytLowByte = Asc(strHexData.Substring(43, 1))
        hsbCutoffLT.Value = bytHighByte * 256 + bytLowByte

        'Cutoff Up Trip -high
        bytHighByte = Asc(strHexData.Substring(44, 1))
        'Cutoff Up Trip -low
        bytLowByte = Asc(strHexData.Substring(45, 1))
        hsbCutoffUT.Value = bytHighByte * 256 + bytLowByte

        'Emergency Retract -high
        bytHighByte = Asc(strHexData.Substring(46, 1))
        'Emergency Retract -low
        bytLowByte = Asc(strHexData.Substring(47, 1))
        ' Must fall within the bar's current range. DefaultScreen sets its Minimum to 819, and
        ' ScaleFactor sets its Maximum to 4104 rotary or 32776 slide.
        hsbPositionEmg.Value = bytHighByte * 256 + bytLowByte

        'Power On Delay -high
        bytHighByte = Asc(strHexData.Substring(48, 1))
        'Power On Delay -low
        bytLowByte = Asc(strHexData.Substring(49, 1))
        hsbPwrOnDelay.Value = bytHighByte * 256 + bytLowByte

        'Fault Delay -high
        bytHighByte = Asc(strHexData.Substring(50, 1))
        'Fault Delay -low
        bytLowByte = Asc(strHexData.Substring(51, 1))
        hsbFaultDelay.Value = bytHighByte * 256 + bytLowByte

        'Follow Error Pos -high
        bytHighByte = Asc(strHexData.Substring(52, 1))
        'Follow Error Pos -low
        bytLowByte = Asc(strHexData.Substring(53, 1))
        hsbFollowError.Value = bytHighByte * 256 + bytLowByte

        'Loop and clear all teh checkboxes on Fault first
        FaultUncheck()

        'Checkboxes on Fault
        'First get the two bytes
        bytHighByte = Asc(strHexData.Substring(54, 1))
        bytLowByte = Asc(strHexData.Substring(55, 1))

        'Compare low byte fault second third fourth row
        'bit7-bit0
        If BitSet(bytLowByte).Substring(7, 1) = "1" Then
            chkFltOutput13.Checked = True
        End If

        If BitSet(bytLowByte).Substring(6, 1) = "1" Then
            chkFltOutput12.Checked = True
        End If

        If BitSet(bytLowByte).Substring(5, 1) = "1" Then
            chkFltOutput11.Checked = True
        End If

        If BitSet(bytLowByte).Substring(3, 1) = "1" Then
            chkFltOutput23.Checked = True
        End If

        If BitSet(bytLowByte).Substring(2, 1) = "1" Then
            chkFltOutput22.Checked = True
        End If

        If BitSet(bytLowByte).Substring(1, 1) = "1" Then
            chkFltOutput21.Checked = True
        End If

        'bit15-bit8
        If BitSet(bytHighByte).Substring(7, 1) = "1" Then
            chkFltOutput33.Checked = True
        End If

        If BitSet(bytHighByte).Substring(6, 1) = "1" Then
            chkFltOutput32.Checked = True
        End If

        If BitSet(bytHighByte).Substring(5, 1) = "1" Then
            chkFltOutput31.Checked = True
        End If

        If BitSet(bytHighByte).Substring(3, 1) = "1" Then
            chkFltOutput43.Checked = True
        End If

        If BitSet(bytHighByte).Substring(2, 1) = "1" Then
            chkFltOutput42.Checked = True
        End If

        If BitSet(bytHighByte).Substring(1, 1) = "1" Then
            chkFltOutput41.Checked = True
        End If


        'Compare high byte fault sixth seventh and eigth row
        'bit23-bit16
        'First get the two bytes
        bytHighByte = Asc(strHexData.Substring(56, 1))
        bytLowByte = Asc(strHexData.Substring(57, 1))

        If BitSet(bytLowByte).Substring(7, 1) = "1" Then
            chkFltOutput53.Checked = True
        End If

        If BitSet(bytLowByte).Substring(6, 1) = "1" Then
            chkFltOutput52.Checked = True
        End If

        If BitSet(bytLowByte).Substring(5, 1) = "1" Then
            chkFltOutput51.Checked = True
        End If

        If BitSet(bytLowByte).Substring(3, 1) = "1" Then
            chkFltOutput63.Checked = True
        End If

        If BitSet(bytLowByte).Substring(2, 1) = "1" Then
            chkFltOutput62.Checked = True
        End If

        If BitSet(bytLowByte).Substring(1, 1) = "1" Then
            chkFltOutput61.Checked = True
        End If

        'bit31-bit24
        If BitSet(bytHighByte).Substring(7, 1) = "1" Then
            chkFltOutput73.Checked = True
        End If

        If BitSet(bytHighByte).Substring(6, 1) = "1" Then
            chkFltOutput72.Checked = True
        End If

        If BitSet(bytHighByte).Substring(5, 1) = "1" Then
            chkFltOutput71.Checked = True
        End If

        If BitSet(bytHighByte).Substring(3, 1) = "1" Then
            chkFltOutput83.Checked = True
        End If

        If BitSet(bytHighByte).Substring(2, 1) = "1" Then
            chkFltOutput82.Checked = True
        End If

        If BitSet(bytHighByte).Substring(1, 1) = "1" Then
            chkFltOutput81.Checked = True
        End If

        'Service   -high
        bytHighByte = Asc(strHexData.Substring(58, 1))
        'Service   -low
        bytLowByte = Asc(strHexData.Substring(59, 1))

        'Value obtained is Encoder register and not analog register
        'position value. These are two kinds of values!
        If bytHighByte * 256 + bytLowByte <> 0 Then _
        hsbPositionSer.Value = bytHighByte * 256 + bytLowByte

        'Acceleration -high
        bytHighByte = Asc(strHexData.Substring(60, 1))
        'Acceleration -low
        bytLowByte = Asc(strHexData.Substring(61, 1))

        hsbAccel.Value = bytHighByte * 256 + bytLowByte

        'Stroke Length
        'Next is stroke whole value
        bytHighByte = Asc(strHexData.Substring(62, 1))
        bytLowByte = Asc(strHexData.Substring(63, 1))

        'First byte is the whole value
        lngPosWhole = bytHighByte * 256 + bytLowByte

        'Second 2 bytes is the fractional value
        bytHighByte = Asc(strHexData.Substring(64, 1))
        bytLowByte = Asc(strHexData.Substring(65, 1))

        ' Whole part plus thousandths: 6 and 500 give 6.5, shown as "06.500". A fractional field
        ' above 999 carries into the whole part.
        sngStroke = lngPosWhole + (bytHighByte * 256 + bytLowByte) / 1000

        txtStroke.Text = Format(sngStroke, "00.000")

        'Lead
        bytHighByte = Asc(strHexData.Substring(66, 1))
        bytLowByte = Asc(strHexData.Substring(67, 1))

        ' Thousandths: 200 gives "0.200".
        sngLead = (bytHighByte * 256 + bytLowByte) / 1000

        txtLead.Text = Format(sngLead, "0.000")

        'Motor poles
        '-high
        '-low*2
        bytHighByte = Asc(strHexData.Substring(68, 1))          '-high
        ' Only the low byte counts, doubled: 3 gives 6 poles.
        bytLowByte = Asc(strHexData.Substring(69, 1)) * 2      '-low*2

        nudMPoles.Value = bytLowByte

        'Retract -high
        bytHighByte = Asc(strHexData.Substring(70, 1))
        'Retract        -low
        bytLowByte = Asc(strHexData.Substring(71, 1))
        hsbPositionRet.Value = bytHighByte * 256 + bytLowByte

        'Extend -high
        bytHighByte = Asc(strHexData.Substring(72, 1))
        'Extend -low
        bytLowByte = Asc(strHexData.Substring(73, 1))
        hsbPositionExt.Value = bytHighByte * 256 + bytLowByte

    End Sub

    '*******************************
    '*ROUTINE:   FaultUncheck      *
    '*DATE:       07/12/10         *
    '*DESCRIPTION:Loop and clear   *
    '*           fault checkboxes *
    '*******************************
    Public Sub FaultUncheck()
        chkFltOutput13.Checked = False
        chkFltOutput12.Checked = False
        chkFltOutput11.Checked = False

        chkFltOutput23.Checked = False
        chkFltOutput22.Checked = False
        chkFltOutput21.Checked = False

        chkFltOutput33.Checked = False
        chkFltOutput32.Checked = False
        chkFltOutput31.Checked = False

        chkFltOutput43.Checked = False
        chkFltOutput42.Checked = False
        chkFltOutput41.Checked = False

        chkFltOutput53.Checked = False
        chkFltOutput52.Checked = False
        chkFltOutput51.Checked = False

        chkFltOutput63.Checked = False
        chkFltOutput62.Checked = False
        chkFltOutput61.Checked = False

        chkFltOutput73.Checked = False
        chkFltOutput72.Checked = False
        chkFltOutput71.Checked = False

        chkFltOutput83.Checked = False
        chkFltOutput82.Checked = False
        chkFltOutput81.Checked = False
    End Sub

    '*************************
    '*ROUTINE:    OmniSend   *
    '*DATE:       10/07/10   *
    '*DESCRIPTION:This sends *
    '*           multiple RW *
    '*            commands   *
    '*CHANGED:    04/27/11   *
    '*REASON:     For M address*
    '*            starting from 30-39 *
    '*************************
    Public Sub OmniSend(ByVal bytStartAddr As Byte, _
                        ByVal bytRegisters As Byte, _
                        ByVal strDataset As String)

        Dim strMsg, strOut, strCRC As String
        Dim bytBytes As Byte
        Dim dblTimer As Double
        Dim dblWaitTimer As Double

        strCRC = ""

        Try
            gbytEcho = 0

            Cursor.Current = Cursors.WaitCursor

            ' Two bytes per register. bytBytes is a Byte, so more than 127 registers overflows and
            ' ends in MainErrTrap.
            bytBytes = bytRegisters * 2

            With lblMainStatus
                .Text = ">>Downloading. . ."
                .Refresh()
            End With

            ' The ID is typed as hex, so "1F" sends character 31.
            strMsg = Chr(Val("&H" & txtIDNumber.Text))

            'Reassign capital M address 'cause it will become lower cased with cmd character
            If bytStartAddr = &H3E Then
                strMsg = Chr(&H99)
            End If

            gblnOkCRC = False
            ' The reply is a binary frame, so DataReceived checks its CRC whoever called.
            gblnVersionS = True

            ' Set before the write so it can be cleared while waiting, ending the 0.5 s wait
            ' early.
            gblnWaiting = True

            ' Frame is ID, function byte &H10, start address and register count each as a 0 high
            ' byte then the given byte, byte count, then data. With 3 registers the data is 6
            ' characters and the frame before the CRC is 13.
            strMsg = strMsg & Chr(&H10) & Chr(0) & Chr(bytStartAddr) & Chr(0) & Chr(bytRegisters) & Chr(bytBytes) & strDataset

            If mnuRS232.Checked Then
                ' On RS232 the sent frame, message plus 2 CRC characters, is counted as echo ahead
                ' of the reply: 13 characters give 15. RS485 keeps the 0 set at the start.
                gbytEcho = strMsg.Length + 2
            End If

            ' strCRC starts empty and is filled here. It goes after the message so the check
            ' covers ID through data.
            CRC16(strMsg, strCRC)

            strOut = strMsg & strCRC

            If Not srlPort.IsOpen Then srlPort.Open()

            ' Each pass resends the whole frame. The loop ends only when WaitOKCRC sets gblnOkCRC
            ' or the port has been closed.
            Do


                With srlPort
                    ' Clears leftovers from the previous pass so an old echo or reply is not read
                    ' as this pass's answer.
                    .DiscardInBuffer()
                    .DiscardOutBuffer()
                End With

                With srlPort
                    ' The receive event is raised only once the 8-byte reply plus any echo has
                    ' arrived, e.g. 8 + 15 = 23.
                    .ReceivedBytesThreshold = 8 + gbytEcho

                    'Send the message
                    .Write(strOut)

                    Do While .BytesToWrite <> 0
                        'Give the node time to write the serial data
                    Loop

                End With

                'Deliberate wait of .2 secs
                dblTimer = DateAndTime.Timer + 0.2
                ' Fixed 0.2 s busy wait with no message pumping, so the form does not repaint
                ' during it.
                Do Until DateAndTime.Timer > dblTimer Or DateAndTime.Timer < dblTimer - 1
                Loop


                dblWaitTimer = DateAndTime.Timer + 0.5
                Do Until DateAndTime.Timer > dblWaitTimer Or DateAndTime.Timer < dblWaitTimer - 1
                    ' DoEvents lets queued events run, which is the only way gblnWaiting can
                    ' change inside this loop.
                    Application.DoEvents()
                    If gblnWaiting = False Then
                        Exit Do
                    End If
                Loop

                'Check for returned message
                WaitOKCRC()

                ' A closed port here ends the send without the success text and without setting
                ' gblnSent.
                If Not srlPort.IsOpen Then
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

            Loop Until gblnOkCRC = True

            ' The port is closed only after a good CRC reply.
            If srlPort.IsOpen Then srlPort.Close()
            lblMainStatus.Text = ">>Download successful."
            gblnSent = True
            Cursor.Current = Cursors.Default
        Catch eMain As Exception
            MainErrTrap()
        End Try
    End Sub

#End Region

#End Region

End Class
