Option Compare Text

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills gstrPar(1) to gstrPar(32) with text commands: a two-letter code (three for HOO)
    ''' followed by data in one of three forms. These are decimal digits, raw byte characters, or
    ''' hex digits turned into characters with 128 added to the first.
    ''' </summary>
    Sub OldDataDL()
        'byte format
        Dim bytData1 As Byte                 'message data byte 1
        Dim bytData2 As Byte                 'message data byte 2
        Dim intData As Integer               'integer for chr conversion
        'string format
        Dim strDataset As String             'string containing dataset values
        'value format
        Dim sngStroke As Single              'value of LVDT stroke in inches
        Dim sngLead As Single                'value of drive lead in inches
        Dim sngRevs As Single                'value of revolutions to equal full stroke
        '------------------------------------------------------------------------------------------
        '----------DEFINE GBESTRPAR ARRAY FOR OLD DOS PORT INSTALLATIONS---------------------------
        '------------------------------------------------------------------------------------------

        sngStroke = Val(txtStroke.Text)             'assign LVDT stroke value to program variable
        sngLead = Val(txtLead.Text)                 'assign lead value to program variable
        ' ReDim without Preserve sets all 33 elements to Nothing before the entry check. An early
        ' return therefore leaves the array empty, and any entry whose option is not matched below
        ' stays Nothing. Index 0 is never filled.
        ReDim gstrPar(32)                           'make parameter array larger
        sngRevs = sngStroke / sngLead               'calculate revolutions
        ' An empty or zero stroke with a nonzero lead gives 0 revolutions and is rejected here.
        If sngRevs <= 1 Then                        'if revolutions less than 1
            MessageBox.Show("Motor revolutions must be greater than 1", "Entry error", MessageBoxButtons.OK, MessageBoxIcon.Information) 'display error message
            Return                              'stop routine
        End If
        ' Stroke 4.000 with lead 0.200 gives 20 revolutions, and 10000 / 20 = 500, sent as
        ' "RC0500". Revolutions must exceed 1, so the result stays below 10000 and fits four
        ' digits.
        sngRevs = Fix(10000 / sngRevs)
        strDataset = Format$(sngRevs, "0000")           'format string for 4 characters

        '-------------------------------------------------------------------
        '"RC" - RUN CREEP
        gstrPar(1) = "RC" & strDataset
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"MV" - MOVE VELOCITY
        intData = hsbSpdExt.Value * 0.048363
        ' Assigning the Double product to an Integer rounds to nearest, with halves to even. 1000
        ' * 0.048363 = 48.363 gives "MV48". Format "00" only sets a minimum width: bar values up
        ' to 2057 give two digits, and 2058 and above give 100 and a three-character field. The
        ' same holds for every 0.048363 field below.
        gstrPar(2) = "MV" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"LG" - LOOP GAIN
        intData = hsbGainScale.Value * 0.38824
        ' 255 * 0.38824 = 99.0012 gives "LG99". Bar values of 257 and above give 100 and a
        ' three-digit field.
        gstrPar(3) = "LG" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"CL" - CURRENT LIMIT
        intData = hsbCurrentPeak.Value * 0.048363
        gstrPar(4) = "CL" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"HV" - HOME VELOCITY
        intData = hsbSpdHome.Value * 0.048363
        gstrPar(5) = "HV" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"HC" - HOME CURRENT
        intData = hsbCurrentHome.Value * 0.048363
        gstrPar(6) = "HC" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"RF" - RUN FAIL RESPONSE
        Select Case True
            ' Select Case True takes the first checked option. If none is checked, gstrPar(7)
            ' stays Nothing.
            Case optFailExt.Checked
                gstrPar(7) = "RF00"
            Case optFailRet.Checked
                gstrPar(7) = "RF01"
            Case optFailHold.Checked
                gstrPar(7) = "RF02"
            Case optFailDisengage.Checked
                gstrPar(7) = "RF03"
        End Select
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"OF" - OFFSET
        intData = hsbOffset.Value
        Dim strSign As String
        If intData >= 0 Then strSign = "+" Else strSign = "-"
        strDataset = Math.Abs(intData)
        strDataset = strDataset.PadLeft(2, "0"c)
        ' The sign is always written and the magnitude is padded to at least two digits: -5 gives
        ' "OF-05" and 7 gives "OF+07".
        gstrPar(8) = "OF" & strSign & strDataset
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"DB" - DEADBAND
        intData = hsbDeadband.Value
        strDataset = Format$(intData, "00")
        gstrPar(9) = "DB" & strDataset
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"VL" - VELOCITY MOVE LOR
        intData = hsbSpdMoveLOR.Value * 0.048363
        gstrPar(10) = "VL" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"MR" - MOVE RETRACT VELOCITY
        intData = hsbSpdRet.Value * 0.048363
        gstrPar(11) = "MR" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"AC" - ACCELERATION DEACCELERATION
        intData = hsbAccel.Value * 2
        strDataset = Format$(intData, "0000")
        ' Accel 150 gives 300 and "AC0300". Four digits hold bar values up to 4999.
        gstrPar(12) = "AC" & strDataset
        '-------------------------------------------------------------------


        '-------------------------------------------------------------------
        '"NP" - NEW PARAMETERS TO 8260 BOARD
        '-------------------------------------------------------------------

        '--------------------------------------------------------------------------------
        'SET VALUE OF GBYTDATA
        '--------------------------------------------------------------------------------
        'CREEP VELOCITY     =   00=REV  01=FWD  1
        'HOME USE SHORT VEL =   00= NO  01= YES 16
        'FOLLOW             =   00= NO  01= YES 32
        'USE SLOW VELOCITY  =   00= NO  01= YES 64
        'INIT RET VELOCITY  =   00= NO  01= YES 2
        'RET VEL TO ID TIME =   00= NO  01= YES 4
        '--------------------------------------------------------------------------------
        bytData2 = 0                                           'Initialize BytData2 variable
        If opt4maExt.Checked = True Then bytData2 = bytData2 + 1   'Initialize data to user setup
        If mnuDuplex.Checked = True Then bytData2 += 2
        Select Case True
            Case optHomeStall.Checked   'stall only,no retract to hi current
                bytData2 = bytData2 + 4               'Set value of gBytData 1
            Case optHomeLVDT.Checked    'LVDT
                bytData2 = bytData2 + 8
            Case optUseLVDT.Checked     'home to LVDT break
                bytData2 = bytData2 + 12
            Case optHomeStallLimit.Checked
                bytData2 += 128
        End Select
        If optHomeExt.Checked = True Then bytData2 = bytData2 + 16
        If chkTorque.Checked = False Then bytData2 = bytData2 + 32
        If optFollow10v.Checked Then bytData2 += 64
        ' Flag byte for NP: 1 = opt4maExt, 2 = duplex, 4, 8 or 12 = home mode, 16 = home extend,
        ' 32 = torque unchecked, 64 = follow 10 V, 128 = stall-limit home. The home mode Select
        ' Case adds only one of 4, 8, 12 or 128, so the largest sum is 1+2+128+16+32+64 = 243 and
        ' it always fits one Byte.
        gstrPar(13) = "NP" & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"SC" - Seat Current to 8260 BOARD
        intData = hsbCurrentSeat.Value * 0.048363
        gstrPar(14) = "SC" & Format$(intData, "00")
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"TS" - TRAVEL STROKE
        strDataset = txtStroke.Text                         'load dataset with stroke from textbox
        ' Stroke text is expected as "dd.ddd". The two characters before index 3 and the three
        ' after it are joined, and the character at index 3 is dropped: "04.000" gives "TS04000".
        ' Text shorter than six characters throws ArgumentOutOfRangeException.
        gstrPar(15) = "TS" & strDataset.Substring(0, 2) & strDataset.Substring(3, 3)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"TL" - TRAVEL LEAD
        strDataset = txtLead.Text                           'load dataset with lead from textbox
        ' Lead text is expected as "d.ddd", so "0.200" gives "TL0200". Text shorter than five
        ' characters throws ArgumentOutOfRangeException.
        gstrPar(16) = "TL" & strDataset.Substring(0, 1) & strDataset.Substring(2, 3)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"MD" - MOTOR DATA
        Select Case nudMPoles.Value
            ' Only 6 or 8 poles produce an MD entry; any other value leaves gstrPar(17) as
            ' Nothing. Resolver zero adds 8 to the digit, turning 1 into 9 and 0 into 8.
            Case 6
                gstrPar(17) = "MD1"           'six poles
                If chkResZero.Checked = True Then
                    gstrPar(17) = "MD9"           'six poles and resolver zero at top of travel
                End If
            Case 8
                gstrPar(17) = "MD0"           'eight poles
                If chkResZero.Checked = True Then
                    gstrPar(17) = "MD8"           'eight poles and resolver zero at top of travel
                End If
        End Select
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"O1" - OUTPUT PAIR NO. 1 
        '---------------------------------------------------------------------------------------
        '   11                           12                           13
        '--------------------   |    -------------------    |     -------------------
        '  21         22        |       31         32       |        41        42
        '--------------------   |    -------------------    |     -------------------
        '    data byte 2         |          data byte 1      |       group
        '--------------------------------------------------|----------------------------------
        '0     0     0     0     |     0     0     0     0 |
        '2    16    32    64     |     1     2     4    16
        '---------------------------------------------------------------------------------------
        bytData2 = 0 : bytData1 = 0                             'initialize bytes
        If chkFltOutput13.Checked = True Then bytData2 = bytData2 + 1
        If chkFltOutput12.Checked = True Then bytData2 = bytData2 + 2
        If chkFltOutput11.Checked = True Then bytData2 = bytData2 + 4
        If chkFltOutput23.Checked = True Then bytData2 = bytData2 + 16
        If chkFltOutput22.Checked = True Then bytData2 = bytData2 + 32
        If chkFltOutput21.Checked = True Then bytData2 = bytData2 + 64
        If chkFltOutput33.Checked = True Then bytData1 = bytData1 + 1
        If chkFltOutput32.Checked = True Then bytData1 = bytData1 + 2
        If chkFltOutput31.Checked = True Then bytData1 = bytData1 + 4
        If chkFltOutput43.Checked = True Then bytData1 = bytData1 + 16
        If chkFltOutput42.Checked = True Then bytData1 = bytData1 + 32
        If chkFltOutput41.Checked = True Then bytData1 = bytData1 + 64
        ' Byte 1 (groups 3x and 4x) is sent before byte 2 (groups 1x and 2x). The value 8 is never
        ' set in either byte, so each is at most 119.
        gstrPar(18) = "O1" & Chr(bytData1) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"O2" - OUTPUT PAIR NO. 2 
        '---------------------------------------------------------------------------------------
        '    51                           52                           53
        '--------------------   |    -------------------    |     -------------------
        '  61         62        |       71         72       |        81        82
        '--------------------   |    -------------------    |     -------------------
        '    data byte 2         |          data byte 1      |       group
        '--------------------------------------------------|----------------------------------
        '0     0     0     0     |     0     0     0     0 |
        '2    16    32    64     |     1     2     4    16
        '---------------------------------------------------------------------------------------
        bytData2 = 0 : bytData1 = 0                             'initialize bytes
        If chkFltOutput53.Checked = True Then bytData2 = bytData2 + 1
        If chkFltOutput52.Checked = True Then bytData2 = bytData2 + 2
        If chkFltOutput51.Checked = True Then bytData2 = bytData2 + 4
        If chkFltOutput63.Checked = True Then bytData2 = bytData2 + 16
        If chkFltOutput62.Checked = True Then bytData2 = bytData2 + 32
        If chkFltOutput61.Checked = True Then bytData2 = bytData2 + 64
        If chkFltOutput73.Checked = True Then bytData1 = bytData1 + 1
        If chkFltOutput72.Checked = True Then bytData1 = bytData1 + 2
        If chkFltOutput71.Checked = True Then bytData1 = bytData1 + 4
        If chkFltOutput83.Checked = True Then bytData1 = bytData1 + 16
        If chkFltOutput82.Checked = True Then bytData1 = bytData1 + 32
        If chkFltOutput81.Checked = True Then bytData1 = bytData1 + 64
        ' Same bit layout and byte order as O1, for outputs 5x to 8x.
        gstrPar(19) = "O2" & Chr(bytData1) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"HOO" - LVDT HOME OFFSET
        intData = hsbOffsetHome.Value
        strDataset = Hex(intData)
        ' Hex of a negative Integer gives eight two's-complement digits, which is why the text is
        ' padded to eight and only the last four digits are used. Only the low 16 bits are sent,
        ' high byte first: -5 gives "FFFFFFFB" and bytes FF FB, and 300 gives "0000012C" and bytes
        ' 01 2C.
        strDataset = strDataset.PadLeft(8, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(4, 2))
        bytData2 = Val("&H" & strDataset.Substring(6, 2))
        gstrPar(20) = "HOO" & Chr(bytData1) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"DY" - POWER ON DELAY DEFINITION
        intData = hsbPwrOnDelay.Value
        ' Values 0 to 127 keep the sum within one byte; 20 is sent as Chr(148).
        gstrPar(21) = "DY" & Chr(intData + 128)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"PG" - PROPORTIONAL GAIN
        intData = hsbGainProp.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(2, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 1))
        bytData2 = Val("&H" & strDataset.Substring(1, 1))
        ' The value must be 0 to 255 so that Hex gives at most two digits. Each hex digit becomes
        ' its own character, the high one with 128 added: 165 gives "A5", sent as Chr(138) &
        ' Chr(5).
        gstrPar(22) = "PG" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"IG" - INTEGRAL GAIN
        intData = hsbGainIntg.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(2, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 1))
        bytData2 = Val("&H" & strDataset.Substring(1, 1))
        gstrPar(23) = "IG" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"DG" - DERIVATIVE GAIN
        intData = hsbGainDerv.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(2, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 1))
        bytData2 = Val("&H" & strDataset.Substring(1, 1))
        gstrPar(24) = "DG" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"DP" - DEFINE POSITION EMERGENCY STOP
        intData = hsbPositionEmg.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        ' Four hex digits split into a high and a low byte, with 128 added to the high one, so the
        ' value must stay within 0 to 32767 for that sum to fit in 255. 1000 gives "03E8" and is
        ' sent as Chr(131) & Chr(232). bytData1 + 128 is worked out as Integer, so the Byte
        ' variable itself does not overflow.
        gstrPar(25) = "DP" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"LC" - LIMIT CUT OFF LOWER CAPPED TOP OF TRAVEL (POSITION EMERGENCY) 
        intData = hsbCutoffLT.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        gstrPar(26) = "LC" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"UC" - LIMIT CUT OFF UPPER CAPPED BOTTOM OF TRAVEL (RETRACT SLOW) 
        intData = hsbCutoffUT.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        gstrPar(27) = "UC" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"FE" - FOLLOW ERROR "DISP."   
        intData = hsbFollowError.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        gstrPar(28) = "FE" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"FT" - FAULT TIME DELAY "MS" 
        intData = hsbFaultDelay.Value * 2.66731
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        ' 100 * 2.66731 = 266.731 rounds to 267 on assignment to Integer, giving "010B" and
        ' Chr(129) & Chr(11).
        gstrPar(29) = "FT" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"SL" - DEFINE LOWER POSITION 
        intData = hsbPositionRet.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        gstrPar(30) = "SL" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"SH" - DEFINE HIGHER POSITION
        intData = hsbPositionExt.Value
        strDataset = Hex(intData)
        strDataset = strDataset.PadLeft(4, "0"c)
        bytData1 = Val("&H" & strDataset.Substring(0, 2))
        bytData2 = Val("&H" & strDataset.Substring(2, 2))
        gstrPar(31) = "SH" & Chr(bytData1 + 128) & Chr(bytData2)
        '-------------------------------------------------------------------

        '-------------------------------------------------------------------
        '"SS" - DEFINE SLUG POSITION
        intData = hsbPositionSer.Value
        If optFollow420.Checked = True Then  'check for follow 4-20 and position low
            If intData < 819 Then intData = 0
        End If
        ' These are decimal digits, not bytes: 2000 gives "SS2000" and a zeroed value gives
        ' "SS0000".
        strDataset = intData
        strDataset = strDataset.PadLeft(4, "0"c)
        gstrPar(32) = "SS" & strDataset
        '-------------------------------------------------------------------
        '----------END OF DEFINE GBESTRPAR ARRAY-------------------- ------------------------------
        '------------------------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Builds the binary dataset into strDataset, which is passed ByRef and cleared first. Fields
    ''' are read by position, so the append order and each width are fixed: 70 characters, or 74
    ''' when gblnFileSave adds the retract and extend positions. Most fields are two characters from
    ''' CharData, high byte first.
    ''' </summary>
    Sub DataDownload(ByRef strDataset As String)
        '----------CREATE A DATA STRING OF BYTES FOR DOWNLOAD-----------------------------------------
        strDataset = ""                                         'Clear dataset
        '
        '-------------------------------------------------------------------------------
        'BYTE FORMAT INTEGER VALUES
        Dim bytData1 As Byte                                    'Message data byte 1
        Dim bytData2 As Byte                                    'Message data byte 2
        Dim bytData3 As Byte                                    'Message data byte 3
        Dim bytData4 As Byte                                    'Message data byte 4
        '
        'VALUE FOR VALUE FORMAT INTEGER VALUES
        Dim intData As Integer                                  'Data change for conversion eq. 80 to 0
        Dim intDataMsg1 As Integer                              'Message data 1
        Dim intDataMsg2 As Integer                              'Message data 2
        Dim intDataMsg3 As Integer                              'Message data 3
        Dim intDataMsg4 As Integer                              'Message data 4
        Dim lngData3 As Long                                    'data 3 for binary conversion
        Dim sngValue1 As Single                                 'value value 1 for binary cvt.
        Dim sngValue2 As Single                                 'value value 2 for binary cvt.
        Dim strData As String                                   'String to be converted to bytes

        '----------GAIN PROPORTIONAL------------------------------------------------------------------
        intData = hsbGainProp.Value
        strDataset = CharData(intData)
        '
        '----------GAIN INTEGRAL----------------------------------------------------------------------
        intData = hsbGainIntg.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------GAIN DERIVATIVE--------------------------------------------------------------------
        intData = hsbGainDerv.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------CURRENT LIMIT PEAK-----------------------------------------------------------------
        intData = hsbCurrentPeak.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------LVDT OFFSET TO 8260---------------------------------------------------------------
        intData = hsbOffset.Value              'Load variable with current bar value
        strData = Hex(intData)                 'Convert to hexadecimal==> 00h--> FFh
        Dim strD1, strD2 As String
        ' Same low-16-bit split as the home offset: the last four of eight hex digits, high byte
        ' first.
        strData = strData.PadLeft(8, "0"c)
        strD1 = strData.Substring(4, 2)     'Assign value for ms.digit of 2 digit hex #
        strD2 = strData.Substring(6, 2)     'Assign value for ls.digit of 2 digit hex #
        bytData1 = Val("&H" & strD1)
        bytData2 = Val("&H" & strD2)
        strDataset = strDataset & Chr(bytData1) & Chr(bytData2)
        '
        '----------ACCEL DECEL------------------------------------------------------------------------
        intData = hsbAccel.Value                    'Loading directly from accel screen bar
        Dim sngScale As Single
        sngScale = intData / 6
        If intData <> 0 Then
            ' Example with accel 60: 60 / 6 = 10, and 51.2 / 10 = 5.12. The whole part, 5, is sent
            ' as 00 05.
            intDataMsg1 = Int(51.2 / sngScale)    'Load int. data 1 for binary conversion
            strData = Hex(intDataMsg1)           'convert to hexadecimal==> 00h--> FFh
            strData = strData.PadLeft(4, "0"c)
            strD1 = strData.Substring(0, 2)
            strD2 = strData.Substring(2, 2)
            bytData1 = Val("&H" & strD1)
            bytData2 = Val("&H" & strD2)
            ' The fraction is scaled by 1000, truncated and multiplied by 65. For 5.12 that is 120
            ' * 65 = 7800 = 1E78, sent as 1E 78. A fraction of up to 999 gives at most 64935,
            ' which fits four hex digits.
            lngData3 = Int((51.2 / sngScale - intDataMsg1) * 1000) * 65   'load int. data 1 for binary conversion
            strData = Hex(lngData3)           'convert to hexadecimal==> 00h--> FFh
            strData = strData.PadLeft(4, "0"c)
            strD1 = strData.Substring(0, 2)
            strD2 = strData.Substring(2, 2)
            bytData3 = Val("&H" & strD1)
            bytData4 = Val("&H" & strD2)
            strDataset = strDataset & Chr(bytData1) & Chr(bytData2) & Chr(bytData3) & Chr(bytData4)
        Else
            ' Zero would make the divisor above zero, so a fixed four-byte value is sent instead,
            ' keeping this field four characters wide.
            strDataset = strDataset & Chr(7) & Chr(255) & Chr(255) & Chr(255)
        End If
        '
        '----------OFFSET HOME------------------------------------------------------------------------
        intData = hsbOffsetHome.Value           'Load variable with current bar value
        strData = Hex(intData)                  'Convert to hexadecimal==> 00h--> FFh
        ' Same low-16-bit split as the LVDT offset above.
        strData = strData.PadLeft(8, "0"c)
        strD1 = strData.Substring(4, 2)     'Assign value for ms.digit of 2 digit hex #
        strD2 = strData.Substring(6, 2)     'Assign value for ls.digit of 2 digit hex #
        bytData1 = Val("&H" & strD1)
        bytData2 = Val("&H" & strD2)
        strDataset = strDataset & Chr(bytData1) & Chr(bytData2)
        '
        '----------STROKE SIZE------------------------------------------------------------------------
        sngValue2 = Val(txtStroke.Text)                      'Load variable with current stroke value
        sngValue1 = Val(txtLead.Text)                   'Load variable with current lead value ie. 0.200
        ' This is the same count as RC: 4.000 / 0.200 = 20 revolutions, and 10000 / 20 = 500. It
        ' is sent twice, first as a binary pair (Chr(1) & Chr(244)) and then as the decimal pairs
        ' "05" and "00" (Chr(5) & Chr(0)).
        intDataMsg1 = Fix(10000 / (sngValue2 / sngValue1)) 'Calculate data for 8260 board/
        strDataset = strDataset & CharData(intDataMsg1)
        strData = Format$(intDataMsg1, "0000")
        strD1 = strData.Substring(0, 2)     'Assign value for ms.digit of 2 digit hex #
        strD2 = strData.Substring(2, 2)     'Assign value for ls.digit of 2 digit hex #
        bytData1 = Val(strD1)
        bytData2 = Val(strD2)
        strDataset = strDataset & Chr(bytData1) & Chr(bytData2)
        '
        '----------MOTOR DATA-------------------------------------------------------------------------
        bytData2 = 0 'Initialize Mesg # 2 for data change on MD message
        If chkResZero.Checked Then bytData2 += 8  '1000
        ' Option Compare Text makes this comparison case-insensitive, so "8V" also matches.
        If (gstrModel = "8" Or gstrModel = "8v") And gstrTimes = "2" Then bytData2 += 64
        ' Two-character field: a zero high byte, then the flags (8 = resolver zero, 64 = the model
        ' condition).
        strDataset = strDataset & ChrW(0) & Chr(bytData2)              'load string with MDn message      
        '
        '----------GAIN COMMUTATION-------------------------------------------------------------------
        bytData2 = CByte(hsbGainScale.Value)
        ' CByte rounds and throws OverflowException outside 0 to 255, so this bar and the deadband
        ' bar must stay within that range.
        strDataset = strDataset & ChrW(0) & Chr(bytData2)
        '
        '----------MOVE VELOCITY----------------------------------------------------------------------
        intData = hsbSpdExt.Value
        strDataset = strDataset & CharData(intData)

        bytData2 = CByte(hsbDeadband.Value)              'load deadband data value
        strDataset = strDataset & ChrW(0) & Chr(bytData2)              'load string with DBnn message
        '
        '----------HOME VELOCITY----------------------------------------------------------------------
        intData = hsbSpdHome.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------HOME CURRENT-----------------------------------------------------------------------
        intData = hsbCurrentHome.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------FAIL EXT OUTPUS LOGIC TO 8260------------------------------------------------------
        bytData2 = 0                                            'Initialize dataset value 2 for extend failure
        ' Same codes as RF00 to RF03. If no option is checked, 0 is sent.
        Select Case True                                        'Check for volt ranges
            Case optFailExt.Checked                 'Save parameters
                bytData2 = 0
            Case optFailRet.Checked                 'Save parameters
                bytData2 = 1
            Case optFailHold.Checked                'Save parameters
                bytData2 = 2
            Case optFailDisengage.Checked                'Save parameters
                bytData2 = 3
        End Select
        strDataset = strDataset & ChrW(0) & Chr(bytData2)
        '
        '----------CURRENT SEAT-----------------------------------------------------------------------
        intData = hsbCurrentSeat.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------MOVE VELOCITY LOWER TO RAISE 1/2 ZERO VEL. HOME----------------------------------------------------------------
        intData = hsbSpdMoveLOR.Value
        strDataset = strDataset & CharData(intData)

        '----------RETRACT VELOCIT--------------------------------------------------------------------
        intData = hsbSpdRet.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------MISCELLANEOUS BITS-----------------------------------------------------------------
        bytData2 = 0                                            'Initialize BytData2 variable
        ' Same bit layout as the NP byte in OldDataDL. Select Case True stops at the first checked
        ' option, and optHomeLimit adds nothing, so the home mode bits stay 0 for it.
        Select Case True
            Case optHomeLimit.Checked               'Limit Switch To Lo Current ( WILL EXtend at 17% duty)
            Case optHomeStall.Checked               'Stall Only No Retract Hi Current
                bytData2 = bytData2 + 4
            Case optHomeLVDT.Checked                'LVDT
                bytData2 = bytData2 + 8
            Case optUseLVDT.Checked                 'Use Only LVDT
                bytData2 = bytData2 + 12
            Case optHomeStallLimit.Checked
                bytData2 = bytData2 + 128
        End Select

        ' 64 is added only when optFollow10v is checked and optFollow420 is not.
        Select Case True                            'Check to enable Followers on host system or multiply by 16
            Case optFollow420.Checked 'Donot Add Anything From Bytedata2
            Case optFollow10v.Checked               'Slow Velocity
                bytData2 = bytData2 + 64
        End Select

        If chkTorque.Checked = False Then bytData2 = bytData2 + 32
        ' 16 is added only when optHomeExt is checked and optHomeRet is not.
        Select Case True                                        'Check home direction
            Case optHomeRet.Checked                 'Home retract message
            Case optHomeExt.Checked                 'Home extend message
                bytData2 = bytData2 + 16
        End Select

        If mnuDuplex.Checked Then                           'Check for OS response from host system
            bytData2 += 2
        End If                                          '-------------------------------
        ' 1 is added only when opt4maExt is checked and opt4maRet is not.
        Select Case True
            Case opt4maRet.Checked                  '4 ma retract output offset
                bytData2 = bytData2 + 0
            Case opt4maExt.Checked                  '4 ma extract output offset -verify
                bytData2 = bytData2 + 1
        End Select
        strDataset = strDataset & ChrW(0) & Chr(bytData2)
        '
        '----------CUTOFF LOWER TO 8260---------------------------------------------------------------
        intData = hsbCutoffLT.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------CUTOFF UPPER TO 8260---------------------------------------------------------------
        intData = hsbCutoffUT.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------POSITION EMERGENCY STOP-----------------------------------------------------------------
        intData = hsbPositionEmg.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------POWER-ON DELAY TO 8260--------------------------------------------------------------
        intData = hsbPwrOnDelay.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------FAULT DELAY TO 8260--------------------------------------------------------------
        intData = hsbFaultDelay.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------FOLLOW ERROR
        intData = hsbFollowError.Value
        strDataset = strDataset & CharData(intData)
        '
        '----------FAULT & DUPLEX IN/OUT--------------------------------------------------------------
        bytData2 = 0 : bytData1 = 0
        If chkFltOutput13.Checked = True Then bytData2 = bytData2 + 1
        If chkFltOutput12.Checked = True Then bytData2 = bytData2 + 2
        If chkFltOutput11.Checked = True Then bytData2 = bytData2 + 4
        If chkFltOutput23.Checked = True Then bytData2 = bytData2 + 16
        If chkFltOutput22.Checked = True Then bytData2 = bytData2 + 32
        If chkFltOutput21.Checked = True Then bytData2 = bytData2 + 64
        If chkFltOutput33.Checked = True Then bytData1 = bytData1 + 1
        If chkFltOutput32.Checked = True Then bytData1 = bytData1 + 2
        If chkFltOutput31.Checked = True Then bytData1 = bytData1 + 4
        If chkFltOutput43.Checked = True Then bytData1 = bytData1 + 16
        If chkFltOutput42.Checked = True Then bytData1 = bytData1 + 32
        If chkFltOutput41.Checked = True Then bytData1 = bytData1 + 64
        ' Same two bytes as O1, byte 1 first.
        strDataset = strDataset & Chr(bytData1) & Chr(bytData2)
        '
        '----------SWITCH POSITION MOVE TO LOW SPEED RETRACT------------------------------------------
        bytData2 = 0 : bytData1 = 0
        If chkFltOutput53.Checked = True Then bytData2 = bytData2 + 1
        If chkFltOutput52.Checked = True Then bytData2 = bytData2 + 2
        If chkFltOutput51.Checked = True Then bytData2 = bytData2 + 4
        If chkFltOutput63.Checked = True Then bytData2 = bytData2 + 16
        If chkFltOutput62.Checked = True Then bytData2 = bytData2 + 32
        If chkFltOutput61.Checked = True Then bytData2 = bytData2 + 64
        If chkFltOutput73.Checked = True Then bytData1 = bytData1 + 1
        If chkFltOutput72.Checked = True Then bytData1 = bytData1 + 2
        If chkFltOutput71.Checked = True Then bytData1 = bytData1 + 4
        If chkFltOutput83.Checked = True Then bytData1 = bytData1 + 16
        If chkFltOutput82.Checked = True Then bytData1 = bytData1 + 32
        If chkFltOutput81.Checked = True Then bytData1 = bytData1 + 64
        ' Same two bytes as O2, byte 1 first.
        strDataset = strDataset & Chr(bytData1) & Chr(bytData2)
        '
        '----------SLUG POSITION----------------------------------------------------------------------
        intData = hsbPositionSer.Value
        ' Only exactly 818 is replaced by two zero characters. Every other value, including
        ' smaller ones, is sent as is.
        If intData <> 818 Then            'If not empty typical default value send
            strDataset = strDataset & CharData(intData)
        Else                              'If empty send a zero value
            strDataset = strDataset & ChrW(0) & ChrW(0)
        End If
        '
        '----------MOVE ACCELERATION------------------------------------------------------------------
        intData = hsbAccel.Value
        ' Acceleration is sent again here as the raw bar value, separate from the four-byte field
        ' above.
        strDataset = strDataset & CharData(intData)
        '
        '----------STROKE SIZE------------------------------------------------------------------------
        intDataMsg1 = Val(txtStroke.Text.Substring(0, 2))     'Load variable with current stroke value
        intDataMsg2 = Val(txtStroke.Text.Substring(3, 3))   'save string with XXXXXX#
        ' Stroke text "dd.ddd" is split into whole and fractional digits, each sent as its own
        ' two-character field: "12.500" gives 12 and 500. Text shorter than six characters throws
        ' ArgumentOutOfRangeException.
        strDataset = strDataset & CharData(intDataMsg1)
        strDataset = strDataset & CharData(intDataMsg2)
        '
        '----------LEAD SCREW PITCH-------------------------------------------------------------------
        strData = txtLead.Text.Substring(0, 1) & txtLead.Text.Substring(2, 3)
        ' The lead point is dropped, so "0.200" gives 200.
        intDataMsg3 = Val(strData)
        strDataset = strDataset & CharData(intDataMsg3)
        '
        '----------NUMBER OF MOTOR POLES--------------------------------------------------------------
        intDataMsg4 = nudMPoles.Value / 2  '6 or 8 will give 3 or 4  ie. 6/2=3  8/2=4
        '
        strDataset = strDataset & CharData(intDataMsg4)
        '------------------------------------------------------------------------------------------

        '----------ADD FULL DATASET ONLY IF IN SERVOCARD DIRECTORY------------------------------------
        If gblnFileSave = True Then                             'Check to see if we are in automatic mode
            'if yes then run the next two instructions
            '
            '----------RETRACT POSITION-------------------------------------------------------------------
            intData = hsbPositionRet.Value
            ' Appended only when gblnFileSave is True, as the last two fields.
            strDataset = strDataset & CharData(intData)
            '
            '----------EXTEND POSITION--------------------------------------------------------------------
            intData = hsbPositionExt.Value
            strDataset = strDataset & CharData(intData)
            '------------------------------------------------------------------------------------------

        End If
    End Sub
    Function CharData(ByVal intDecimal As Integer) As String
        'Function to convert integer into 2 Character bytes
        'Max 2 digit bytes data results from passing a value 65535
        '(Pass any value in function) **from 0 to 65535**

        'SET DATA VALUES FOR BYTE CONVERSION for BYTEDATA 'S AND PLACE
        ' CHARACTER EQUIVALENT INTO I.E. MESSAGE #1=> D1 AND D2 FOR PG# VALUE
        'NOTE: CHR TAKES VALUES FROM 0 TO 255 RETURNS ASC II CHARACTER IN WINDOWS
        '      CHAR VALUES CHARACTER IN BOX FROM 127-255:SHIFT+CHAR=SHIFT VALUE+128 
        'CONVERT VALUE TO A CHARACTER TO STORE IN TXT BOX CLEARS WINDOWS IN HYPER TERMINAL

        Dim bytData1 As Byte                'data 1 for binary conversion
        Dim bytData2 As Byte                'data 2 for binary conversion

        ' Input must be 0 to 65535. A negative value or one above 65535 gives a byte part outside
        ' 0 to 255, and the Byte assignment throws OverflowException. The high byte comes first;
        ' 1000 gives Chr(3) & Chr(232).
        bytData1 = Int(intDecimal / 256)      'load int. data 1 for binary conversion
        bytData2 = intDecimal Mod 256         'load int. data 2 for binary conversion
        ' Chr maps 128 to 255 through the system ANSI code page, so the string turns back into the
        ' same bytes only when it is encoded with that code page.
        Return Chr(bytData1) & Chr(bytData2)
    End Function

    ''' <summary>
    ''' Rewrites CUSTOMER.INI with five values in a fixed order. The path is relative, so it
    ''' resolves against the process's current directory. OpenMode.Output creates the file or
    ''' empties an existing one. WriteLine puts each string in quotation marks on its own line, the
    ''' form Input reads back. File number 1 is fixed, so an error from FileOpen, for example when
    ''' that number is already open, goes to the catch block.
    ''' </summary>
    Sub InitWrite()
        '************************************************************************************************
        '**INITIALIZE GLOBAL VARIABLES TO NEW CUSTOMER TO EXTERNAL FILE OR WRITE OLD DATA TO INI FILE***
        '************************************************************************************************

        Try                                                 'Set try and catch
            'REBUILD  *.INI FILE
            '
            FileOpen(1, "CUSTOMER.INI", OpenMode.Output)         'File numeric attached to file
            '
            'FORM NAME SAVE IN ACSESS
            WriteLine(1, gstrFormName)
            'CURRENT USER MAILBOX
            WriteLine(1, gstrMailName)
            'VICP PORT
            WriteLine(1, gstrPort)
            'VICP LINE
            WriteLine(1, gstrLine)
            'OPTION PLACE HOLDER
            WriteLine(1, gstrOption)

            FileClose(1)                                      'Close file

        Catch msg As Exception                              'Set catch for error trapping and display
            'Catch blocks are set for file have trouble or a drive
            'not ready, but yet I expect the open file loop to work.
            Call FileErrTrap()                  'Call subfunction errtrap to process error message
        End Try

    End Sub

End Class
