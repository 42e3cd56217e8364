' Reads a block of registers from a connected unit over the serial port, loads a saved settings
' text file into the form's controls, marks the display as modified, and fills a table of
' two-letter parameter codes. OmniRead builds a six-byte request with a CRC, sends it, and
' busy-waits on the shared flags gblnWaiting and gblnOkCRC. The method itself never clears
' gblnWaiting or sets gblnOkCRC, so the reply side must change them and leave the answer in
' gstrRxd. OldFile reads fixed-column fields, most starting at character 10, from the first 33
' lines and scales each into a control; some clicks and checks depend on earlier steps. Option
' Compare Text makes the string comparisons in Select Case and If case-insensitive.
Option Compare Text
Option Explicit On

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    '--=================================================================
    '-- 3-18-2010
    '-- Completely rewritten.
    '-- 9-25-2012
    '-- Rewritten for multithreading.
    Public Sub OmniRead(ByVal bytStartAddr As Byte, ByVal bytRegisters As Byte, ByRef strRxData As String)

        ' Expected number of data bytes in the reply, two per register.
        Dim bytCount As Byte
        ' Deadline measured in seconds since midnight, the scale DateAndTime.Timer uses.
        Dim dblRxTime As Double   '-- Transmission delay
        Dim strCRC As String = ""
        ' Second byte of the request frame; it is 3 normally and 4 when called from the monitor.
        Dim bytSetting As Byte = 3
        ' The ID box is read as hex.
        Dim intHostIDNr As Integer = Val("&H" & txtIDNumber.Text)
        ' Request frame without its checksum; the CRC is appended only when writing.
        Dim strTxData As String

        ' Any exception, including the Byte overflow and short reply noted below, goes to
        ' MainErrTrap, and strRxData is then left as passed in.
        Try
            '-- 7-12-07    Expand application for RS232.
            '--            If running in RS232, set the "gbytEcho" to 8 bytes.
            gbytEcho = 0
            ' These echo bytes are added to the receive threshold and skipped when the data is cut
            ' out of gstrRxd.
            If mnuRS232.Checked Then gbytEcho = 8

            lblMainStatus.Text = "<<Uploading. . ."
            ' Refresh paints the label at once, before the busy wait below can hold up normal
            ' painting.
            lblMainStatus.Refresh()

            ' Monitor calls use setting 4 instead of 3 in the frame.
            If gblnFromMonitor Then
                bytSetting = 4
            End If


            ' A start address of 62 replaces the ID box value with 153 as the frame's first byte.
            If bytStartAddr = 62 Then
                '-- After read to pcode file
                intHostIDNr = 153
            End If


            ' Both flags are reset before each request so that a result left over from an earlier
            ' read cannot end the wait.
            gblnOkCRC = False
            gblnWaiting = True

            ' Example: 10 registers give 20 bytes. More than 127 registers overflow the Byte, and
            ' the exception goes to the error trap.
            bytCount = bytRegisters * 2


            ' Frame bytes are ID, setting, 0, start address, 0, count, so address and count are
            ' limited to 0-255. Example: ID 1, setting 3, address 10, 4 registers give
            ' 1,3,0,10,0,4.
            strTxData = Chr(intHostIDNr) & Chr(bytSetting) & vbNullChar & _
                        Chr(bytStartAddr) & vbNullChar & Chr(bytRegisters)
            ' CRC16 returns the checksum through its ByRef argument; it is sent straight after the
            ' frame.
            Call CRC16(strTxData, strCRC)


            '-- Buffer size and global reception length
            srlPort.ReceivedBytesThreshold = bytCount + 5 + gbytEcho    '-- +1 for HID, +4 for RegB, StartAd, #Reg, CRC
            ' Opened only when closed; the port is closed again after the retry loop.
            If Not srlPort.IsOpen Then srlPort.Open()

            ' Retry loop that resends the whole request until the CRC is good. In scan mode it
            ' always ends after one pass, whatever the result.
            Do
                With srlPort
                    ' Clears stale input and unsent output so that part of an earlier reply is not
                    ' counted toward the threshold.
                    .DiscardInBuffer() : .DiscardOutBuffer()
                End With

                ' The request and checksum go out in one write.
                srlPort.Write(strTxData & strCRC)

                '-- Transmission delay (seconds)
                dblRxTime = DateAndTime.Timer + 0.5

                ' Waits up to 0.5 s for gblnWaiting to clear. The second test covers Timer
                ' wrapping at midnight: a deadline of 86399.8 followed by a Timer of 0.1 gives 0.1
                ' < 86398.8, so the loop ends instead of waiting a day.
                Do
                    If Not gblnWaiting Then Exit Do
                Loop Until DateAndTime.Timer >= dblRxTime Or DateAndTime.Timer < dblRxTime - 1

                ' Outside scan mode, WaitOKCRC is called whenever the reply is still pending or
                ' its CRC failed.
                If Not gblnFromScan Then
                    If gblnWaiting = True Or gblnOkCRC = False Then Call WaitOKCRC()
                End If

                ' If the port was closed during the wait, the method returns without setting
                ' strRxData, and the status label still reads Uploading.
                If Not srlPort.IsOpen Then Exit Sub

            Loop Until gblnOkCRC = True Or gblnFromScan = True
            '- End retry loop

            If srlPort.IsOpen Then srlPort.Close()
            ' Monitor and scan callers get gstrRxd whole, and no status labels change for them.
            If gblnFromMonitor Or gblnFromScan Then
                '-- For Monitor, return the complete response.
                '-- For ThreadScan, return the only output without header or CRC.
                strRxData = gstrRxd
            Else
                '-- Return only the data, no header or CRC.
                strRxData = gstrRxd.Substring(3 + gbytEcho, bytCount)

                ' Status is only reported as successful on the plain read path.
                lblMainStatus.Text = "<<Upload successful."
                With lblFileStatus
                    .Text = " (Read from unit)"
                    .ForeColor = Color.Black
                End With
            End If

        Catch excError As Exception
            ' Exception handler.
            MainErrTrap()
        End Try

    End Sub

    '-- 3-28-2014
    '-- Rewrite binary file upload.  Relies on reading first 33 lines
    '-- to obtain version and formatting information.
    Public Sub OldFile()

        '-- Byte variables
        Dim bytAscii As Byte
        ' bytFlags and bytWkByte hold the first and second hex bytes of a fault line.
        Dim bytFlags As Byte
        Dim bytCounter As Byte
        Dim bytWkByte As Byte

        '-- Integer variables
        Dim intValue As Integer

        '-- Single variables
        Dim sngUnit As Single

        '-- String variables
        Dim strIn As String
        Dim MagChar As String
        Dim strOffset As String
        Dim strStroke As String
        Dim strLead As String
        Dim strBTXT As String
        Dim strRevPrcs As String
        ' Input drops line ends, so this restores them when rebuilding the comment text.
        Dim EndChar As String

        '-- Array
        Dim strLines(33) As String  '-- Holds first 33 lines

        '-- Arrays are 0 based, start in line 1
        strIn = ""
        ' Strings start empty so the comment text can be built by concatenation.
        strStroke = ""
        strLead = ""
        strRevPrcs = ""
        strBTXT = ""
        EndChar = vbCrLf

        Try
            '*** 3/10/2012 -- Replace OpenDialog string with Filename property.
            '--              The "Filename" returns the full path name.
            Dim strSelectedFile As String   '-- 3-27-2014
            ' FileName holds the full path chosen in the open dialog.
            strSelectedFile = dlgOpenFile.FileName

            ' File number 1 is used for every Input and EOF call below.
            FileOpen(1, strSelectedFile, OpenMode.Input, OpenAccess.Read)
            ' Fills entries 1 to 33, leaving entry 0 unused. Input stops at a comma as well as a
            ' line end, so each entry holds one field. A file with fewer fields throws and goes to
            ' FileErrTrap.
            For bytCounter = 1 To 33
                Input(1, strLines(bytCounter))
            Next

            ' Fields 34 to 36 carry the version, stroke and lead texts.
            Input(1, strRevPrcs) ' File Version is line 34
            Input(1, strStroke) ' SVS1?? is line 35
            Input(1, strLead) ' iSlideIDV is line 36

            ' Every remaining field becomes a line of the comment text.
            Do While Not EOF(1)
                Input(1, strBTXT)
                strIn = strIn & strBTXT & EndChar
            Loop

            ' The file is closed before any control is touched.
            FileClose(1)

            '--------------------------------------------------------
            '-- On frmMain, the cell for the version number is a
            '-- label control.
            '--------------------------------------------------------

            txtStroke.Text = strStroke.Substring(10, 6)
            ' Lead is 5 characters from position 11, and the version below is the single character
            ' at position 10. A shorter field throws, leaving the controls set so far filled in.
            txtLead.Text = strLead.Substring(11, 5)
            lblVersion.Text = strRevPrcs.Substring(10, 1)
            txtComments.Text = strIn
            ' Version R is selected for every file loaded here.
            optVersionR.Checked = True

            '-----------------------------------------
            '-- Enable the page controls
            '-----------------------------------------

            '------------------
            '-- Scroll 1, p1
            '------------------
            sngUnit = Val(strLines(2).Substring(10, 2))
            ' Two decimal digits 0-99 map to 0-2047. Example: "50" gives 2047*50/99 = 1033.8,
            ' stored as 1034. A value outside the scrollbar's Minimum..Maximum throws.
            hsbSpdExt.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 2, p1
            '------------------
            intValue = Val(strLines(3).Substring(10, 2))
            ' Two digits 0-99 map to 0-255. Example: "40" gives 103.03, stored as 103.
            hsbGainScale.Value = 255 * intValue / 99


            '------------------
            '-- Scroll 3, p1
            '------------------
            sngUnit = Val(strLines(4).Substring(10, 2))
            hsbCurrentPeak.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 4, p1
            '------------------
            intValue = Val(strLines(5).Substring(10, strLines(5).Length - 10))
            ' The rest of the field is read as a decimal and used unscaled; Val stops at the first
            ' non-numeric character.
            hsbGainProp.Value = intValue


            '------------------
            '-- Scroll 5, p1
            '------------------
            intValue = Val(strLines(6).Substring(10, strLines(6).Length - 10))
            ' Same unscaled decimal read as the proportional gain.
            hsbGainIntg.Value = intValue


            '------------------
            '-- Scroll 6, p1
            '------------------
            intValue = Val(strLines(7).Substring(10, strLines(7).Length - 10))
            ' Same unscaled decimal read again.
            hsbGainDerv.Value = intValue


            '------------------
            '-- Scroll 7, p1
            '------------------
            sngUnit = Val(strLines(8).Substring(10, 2))
            ' Same 0-99 to 0-2047 scaling as the extend speed.
            hsbSpdHome.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 8, p1
            '------------------
            sngUnit = Val(strLines(9).Substring(10, 2))
            ' Same 0-99 to 0-2047 scaling.
            hsbCurrentHome.Value = 2047 * sngUnit / 99

            ' Codes 00 to 03 pick the failure option; any other code leaves all four unchanged.
            Select Case strLines(10).Substring(10, 2)
                Case "00" : optFailExt.Checked = True
                Case "01" : optFailRet.Checked = True
                Case "02" : optFailHold.Checked = True
                Case "03" : optFailDisengage.Checked = True
            End Select

            '------------------
            '-- Scroll 9, p1
            '------------------
            strOffset = strLines(11).Substring(10, 3)
            ' Three decimal digits times 5.1. Example: "050" gives 255.
            hsbOffset.Value = Val(strOffset) * 5.1


            '------------------
            '-- Scroll 10, p1
            '------------------
            intValue = Val(strLines(12).Substring(10, 2))
            ' Same 0-99 to 0-255 scaling as the gain scale.
            hsbDeadband.Value = 255 * intValue / 99


            '------------------
            '-- Scroll 11, p1
            '------------------
            sngUnit = Val(strLines(13).Substring(10, 2))
            ' Same 0-99 to 0-2047 scaling.
            hsbSpdMoveLOR.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 12, p1
            '------------------
            sngUnit = Val(strLines(14).Substring(10, 2))
            ' Same 0-99 to 0-2047 scaling.
            hsbSpdRet.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 13, p1
            '------------------
            intValue = Val(strLines(15).Substring(10, 4))
            ' Four decimal digits times 5, capped below. Example: "0250" gives 1250, which becomes
            ' 1000.
            intValue = intValue * 5

            If intValue > 1000 Then intValue = 1000    '-- MPH --  Max Accel/Decel = 1000
            hsbAccel.Value = intValue


            '------------------
            '-- Scroll 1, p2
            '------------------
            bytAscii = Val("&H" & strLines(16).Substring(10, 2))

            '-- "1" for duplex
            If BitSet(bytAscii).Substring(6, 1) = "1" Then
                mnuDuplex.Checked = True
            Else
                mnuDuplex.Checked = False
            End If

            '-- 4-20mA Select
            If BitSet(bytAscii).Substring(7, 1) = "1" Then
                opt4maExt.Checked = True
            Else
                opt4maRet.Checked = True
            End If

            '-- 10V select
            If BitSet(bytAscii).Substring(1, 1) = "1" Then
                optFollow10v.Checked = True
                ' The click moves the reference position's floor to the source's rest value,
                ' which the reference position line below may hold.
                optFollow10v.PerformClick()
            Else
                optFollow420.Checked = True
                optFollow420.PerformClick()
            End If

            '-- Direction to center from E-stop
            If BitSet(bytAscii).Substring(3, 1) = "1" Then
                optHomeExt.Checked = True
            Else
                optHomeRet.Checked = True
            End If

            '-- Center method
            If BitSet(bytAscii).Substring(0, 1) = "1" Then
                ' Position 0 overrides the two-character code at positions 4-5. Code "11" leaves
                ' all three center options as they were.
                optHomeStallLimit.Checked = True
            Else
                Select Case BitSet(bytAscii).Substring(4, 2)
                    Case "00" : optHomeLimit.Checked = True
                    Case "01" : optHomeStall.Checked = True
                    Case "10" : optHomeLVDT.Checked = True
                End Select
            End If

            '-- Torque overload
            If BitSet(bytAscii).Substring(2, 1) = "1" Then
                ' The sense is inverted: a 1 clears the torque check box.
                chkTorque.Checked = False
            Else
                chkTorque.Checked = True
            End If


            '------------------
            '-- Scroll 14, p2
            '------------------
            sngUnit = Val(strLines(17).Substring(10, 2))
            ' Same 0-99 to 0-2047 scaling.
            hsbCurrentSeat.Value = 2047 * sngUnit / 99


            '------------------
            '-- Scroll 15, p2
            '------------------
            strOffset = strLines(18).Substring(10, 4)
            ' Four hex digits used directly. Example: "07FF" gives 2047.
            intValue = Val("&H" & strOffset)
            hsbCutoffLT.Value = intValue


            '------------------
            '-- Scroll 16, p2
            '------------------
            strOffset = strLines(19).Substring(10, 4)
            intValue = Val("&H" & strOffset)
            hsbCutoffUT.Value = intValue


            '------------------
            '-- Scroll 17, p2
            '------------------
            strOffset = strLines(20).Substring(10, 4)

            ' Unlike its neighbours this field is read as decimal. A zero under 4-20 mA is
            ' replaced by 818.
            If optFollow420.Checked = True And Val(strOffset) = 0 Then
                hsbPositionSer.Value = 818
            Else
                hsbPositionSer.Value = Val(strOffset)
            End If


            '------------------
            '-- Scroll 18, p2
            '------------------
            strOffset = strLines(21).Substring(10, 4)
            ' Four hex digits used directly.
            hsbPositionRet.Value = Val("&H" & strOffset)


            '------------------
            '-- Scroll 19, p2
            '------------------
            strOffset = strLines(22).Substring(10, 4)
            ' Four hex digits used directly.
            hsbPositionExt.Value = Val("&H" & strOffset)


            '--------------------
            '-- Command 20, p2
            '--------------------
            MagChar = strLines(25).Substring(10, 1)

            If MagChar = "0" Then
                nudMPoles.Value = 8
                chkResZero.Checked = False
            ElseIf MagChar = "1" Then
                nudMPoles.Value = 6
                chkResZero.Checked = False
            ElseIf MagChar = "8" Then
                nudMPoles.Value = 8
                chkResZero.Checked = True
            ElseIf MagChar = "9" Then
                nudMPoles.Value = 6
                chkResZero.Checked = True
            End If

            '------------------
            '-- Scroll 21, p2
            '------------------
            strOffset = strLines(26).Substring(10, 4)
            ' Four hex digits used directly.
            hsbOffsetHome.Value = Val("&H" & strOffset)


            '------------------
            '-- Scroll 22, p2
            '------------------
            strOffset = strLines(27).Substring(10, 4)
            ' Four hex digits used directly.
            hsbPositionEmg.Value = Val("&H" & strOffset)


            '------------------
            '-- Scroll 23, p2
            '------------------
            intValue = Val("&H" & strLines(28).Substring(10, 2))
            ' Two hex digits 0-255 used directly.
            hsbPwrOnDelay.Value = intValue
            '------------------
            '-- Check boxes, p2
            '------------------

            '-- Uncheck will disable
            Call FaultUncheck()

            '-- Display faults of first section
            bytFlags = Val("&H" & strLines(30).Substring(10, 2))
            bytWkByte = Val("&H" & strLines(30).Substring(12, 2))

            '-- 12-22-04  Delay in fault counter output be tied to word 33.
            If BitSet(bytWkByte).Substring(7, 1) = "1" Then chkFltOutput13.Checked = True
            If BitSet(bytWkByte).Substring(6, 1) = "1" Then chkFltOutput12.Checked = True
            If BitSet(bytWkByte).Substring(5, 1) = "1" Then chkFltOutput11.Checked = True
            If BitSet(bytWkByte).Substring(3, 1) = "1" Then chkFltOutput23.Checked = True
            If BitSet(bytWkByte).Substring(2, 1) = "1" Then chkFltOutput22.Checked = True
            If BitSet(bytWkByte).Substring(1, 1) = "1" Then chkFltOutput21.Checked = True

            '--Display faults of second section
            '-- Delay is tied to last word
            If BitSet(bytFlags).Substring(7, 1) = "1" Then chkFltOutput33.Checked = True
            If BitSet(bytFlags).Substring(6, 1) = "1" Then chkFltOutput32.Checked = True
            If BitSet(bytFlags).Substring(5, 1) = "1" Then chkFltOutput31.Checked = True
            If BitSet(bytFlags).Substring(3, 1) = "1" Then chkFltOutput43.Checked = True
            If BitSet(bytFlags).Substring(2, 1) = "1" Then chkFltOutput42.Checked = True
            If BitSet(bytFlags).Substring(1, 1) = "1" Then chkFltOutput41.Checked = True

            '-- Display faults of third section
            bytFlags = Val("&H" & strLines(31).Substring(10, 2))
            bytWkByte = Val("&H" & strLines(31).Substring(12, 2))

            If BitSet(bytWkByte).Substring(7, 1) = "1" Then chkFltOutput53.Checked = True
            If BitSet(bytWkByte).Substring(6, 1) = "1" Then chkFltOutput52.Checked = True
            If BitSet(bytWkByte).Substring(5, 1) = "1" Then chkFltOutput51.Checked = True
            If BitSet(bytWkByte).Substring(3, 1) = "1" Then chkFltOutput63.Checked = True
            If BitSet(bytWkByte).Substring(2, 1) = "1" Then chkFltOutput62.Checked = True
            If BitSet(bytWkByte).Substring(1, 1) = "1" Then chkFltOutput61.Checked = True

            '--Display faults of fourth section
            If BitSet(bytFlags).Substring(7, 1) = "1" Then chkFltOutput73.Checked = True
            If BitSet(bytFlags).Substring(6, 1) = "1" Then chkFltOutput72.Checked = True
            If BitSet(bytFlags).Substring(5, 1) = "1" Then chkFltOutput71.Checked = True
            If BitSet(bytFlags).Substring(3, 1) = "1" Then chkFltOutput83.Checked = True
            If BitSet(bytFlags).Substring(2, 1) = "1" Then chkFltOutput82.Checked = True
            If BitSet(bytFlags).Substring(1, 1) = "1" Then chkFltOutput81.Checked = True


            '------------------
            '-- Scroll 23, p2
            '------------------
            strOffset = strLines(32).Substring(10, 4)
            ' Four hex digits used directly.
            hsbFollowError.Value = Val("&H" & strOffset)


            '------------------
            '-- Scroll 24, p2
            '------------------
            strOffset = strLines(33).Substring(10, 4)

            '-- 1 unit of file = 1 count = 10.92 microsecond
            hsbFaultDelay.Value = (Val("&H" & strOffset) / 10.92) * 4.094

            ' Reached only if every field parsed. The fault delay above converts, for example,
            ' "0100" (256) to 256/10.92*4.094 = 95.98, stored as 96.
            ResetColor()

        Catch excError As Exception
            ' Exception handler.
            FileErrTrap()
        End Try

    End Sub

    '-- Change the file status indicator once the data has been
    '-- changed after recalling a file.  Because the Value Changed
    '-- event is triggered by loading the file, the status indicator
    '-- cannot be changed or displayed until the module is completed.
    '--
    '-- Beginning with 2.1.0.0, this is used only to add the indicator
    '-- to points displayed.  This may change again.
    '--=================================================================
    Public Sub ChangeIndicator()

        ' When gblnNeeded is False nothing is marked, so the loaded values keep their file status.
        If gblnNeeded = False Then Exit Sub

        ' Clearing gblnSaved marks the settings as not yet saved.
        gblnSaved = False
        lblMainStatus.Text = " Displaying modified values."
        With lblFileStatus
            .Text = "(modified values)"
            .ForeColor = Color.Yellow
        End With

    End Sub

    '-- Pcode
    Public Sub PCodeLoad()

        '-- Variables
        ReDim gstrPar(32)
        ' ReDim without Preserve discards old contents and gives indices 0 to 32, with entry 0
        ' left unused.
        ReDim gbytParLen(32)

        ' The two arrays are parallel: each index pairs a two-letter code with its length, which
        ' ranges from 4 to 8 here.
        gstrPar(1) = "RC" : gbytParLen(1) = 7
        gstrPar(2) = "MV" : gbytParLen(2) = 5
        gstrPar(3) = "LG" : gbytParLen(3) = 5
        gstrPar(4) = "CL" : gbytParLen(4) = 5
        gstrPar(5) = "HV" : gbytParLen(5) = 5
        gstrPar(6) = "HC" : gbytParLen(6) = 5
        gstrPar(7) = "RF" : gbytParLen(7) = 5
        gstrPar(8) = "OF" : gbytParLen(8) = 6
        gstrPar(9) = "DB" : gbytParLen(9) = 5
        gstrPar(10) = "VL" : gbytParLen(10) = 5
        gstrPar(11) = "MR" : gbytParLen(11) = 5
        gstrPar(12) = "AC" : gbytParLen(12) = 7
        gstrPar(13) = "NP" : gbytParLen(13) = 4
        gstrPar(14) = "SC" : gbytParLen(14) = 5
        gstrPar(15) = "TS" : gbytParLen(15) = 8
        gstrPar(16) = "TL" : gbytParLen(16) = 7
        gstrPar(17) = "MD" : gbytParLen(17) = 4
        gstrPar(18) = "O1" : gbytParLen(18) = 5
        gstrPar(19) = "O2" : gbytParLen(19) = 5
        gstrPar(20) = "HO" : gbytParLen(20) = 6
        gstrPar(21) = "DY" : gbytParLen(21) = 4
        gstrPar(22) = "PG" : gbytParLen(22) = 5
        gstrPar(23) = "IG" : gbytParLen(23) = 5
        gstrPar(24) = "DG" : gbytParLen(24) = 5
        gstrPar(25) = "DP" : gbytParLen(25) = 5
        gstrPar(26) = "LC" : gbytParLen(26) = 5
        gstrPar(27) = "UC" : gbytParLen(27) = 5
        gstrPar(28) = "FE" : gbytParLen(28) = 5
        gstrPar(29) = "FT" : gbytParLen(29) = 5
        gstrPar(30) = "SL" : gbytParLen(30) = 5
        gstrPar(31) = "SH" : gbytParLen(31) = 5
        ' The last entry fills index 32, the upper bound set by ReDim.
        gstrPar(32) = "SS" : gbytParLen(32) = 7

    End Sub
End Class
