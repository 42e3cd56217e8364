''' <summary>
''' Each job of the window against the stand-in drive as a firmware S unit.
''' </summary>
Public Class DriveSTests

    <Fact>
    Public Sub Upload_fills_the_tabs_from_the_unit()
        ' Harness.Run queues this body onto the single window thread, in a new working folder with
        ' its own CUSTOMER.INI, and rethrows any failure on the test thread. A body still running
        ' after two minutes marks the thread stuck, and every later test then fails at once.
        Harness.Run(Sub(h)
                        ' StartDrive first rewrites LINETYPE in the INI to match the line it is
                        ' given. It then launches the drive through the stubs script and blocks
                        ' until the drive prints its "Drive ready" line, so the form loads with a
                        ' matching line type.
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        ' Both values are set away from what the unit holds, so the later
                        ' assertions can only pass if the upload overwrote them.
                        f.hsbGainProp.Value = 200
                        f.txtStroke.Text = "04.000"
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' The upload shows a prompt about the current ID. The harness timer
                        ' records its text and closes it (Yes for a yes/no box, otherwise OK), and
                        ' the last assertion checks it was the only box.
                        f.btnRead.PerformClick()
                        Assert.Equal(" Upload complete.", f.lblMainStatus.Text)
                        Assert.Equal("080", f.lblGainProp.Text)
                        Assert.Equal("06.000", f.txtStroke.Text)
                        Assert.True(f.mnuRS485.Checked)
                        Assert.Equal("3", f.lblVersion.Text)
                        Assert.Equal({"Upload Data: Communicate using the current ID number?"}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Download_then_upload_gives_back_the_same_values()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "232")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.hsbGainProp.Value = 123
                        f.hsbOffsetHome.Value = -20
                        f.chkFltOutput82.Checked = True
                        f.optFailRet.Checked = True
                        f.hsbAccel.Value = 10
                        ' Scroll bar, check box, option and acceleration settings are downloaded
                        ' together here. They are read back later, after defaults have replaced
                        ' them in the form.
                        f.btnSend.PerformClick()
                        Assert.Equal(" Download complete.", f.lblMainStatus.Text)
                        ' 51.2 / (10 / 6) = 30.72: limit 30, and 720 * 65 = B6D0 for the fraction.
                        Dim strAccel As String = ""
                        ' OmniRead fetches the acceleration bytes straight from the unit, so the
                        ' check sees what was downloaded rather than the form's controls. The
                        ' bytes are a zero, the whole limit 30 (1Eh), then the fraction 46800 as
                        ' B6h and D0h, most significant first.
                        f.OmniRead(5, 2, strAccel)
                        Assert.Equal(Chr(0) & Chr(30) & Chr(&HB6) & Chr(&HD0), strAccel)
                        ' Restoring defaults before the upload means the asserted values can only
                        ' have come back from the unit.
                        f.mnuDefault.PerformClick()
                        f.btnRead.PerformClick()
                        Assert.Equal(" Upload complete.", f.lblMainStatus.Text)
                        Assert.Equal(123, f.hsbGainProp.Value)
                        Assert.Equal(-20, f.hsbOffsetHome.Value)
                        Assert.True(f.chkFltOutput82.Checked)
                        Assert.True(f.optFailRet.Checked)
                        Assert.True(f.mnuRS232.Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Auto_detect_finds_line_type_firmware_and_version()
        Harness.Run(Sub(h)
                        ' The drive answers on RS232 with ID 01 and version 7, while the INI names
                        ' RS485 and the form is set to option R. Every asserted value must
                        ' therefore be taken from the unit.
                        h.StartDrive("S", "232", "01", "7")
                        h.SetIniLine("485")
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' With auto-detect on, as the status panel confirms, reading the ID also
                        ' sets the line menu, the firmware option and the version label from what
                        ' the unit reports.
                        f.btnReadIDNum.PerformClick()
                        Assert.True(f.mnuRS232.Checked)
                        Assert.True(f.optVersionS.Checked)
                        Assert.Equal("7", f.lblVersion.Text)
                        Assert.Equal(520, f.hsbGainProp.Maximum)
                        Assert.Equal("Auto-detect enabled", f.sbpPanel3.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Read_ID_then_send_ID_changes_the_unit_ID()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485", "05")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' The first read shows the ID the drive was started with.
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("05", f.txtIDNumber.Text)
                        f.txtIDNumber.Text = "1A"
                        f.btnSendIDNum.PerformClick()
                        Assert.Equal("  Current Unit ID# 1A  ", f.sbpPanel2.Text)
                        ' Typing 99 and reading again proves the unit itself now answers as 1A,
                        ' not just the text box.
                        f.txtIDNumber.Text = "99"
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("1A", f.txtIDNumber.Text)
                        Assert.Equal(" Upload complete.", f.lblMainStatus.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_the_ID_box_refuses_an_ID_above_32h_and_keeps_the_previous_one()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' Focus moves in and out of the box, with DoEvents pumping after each
                        ' move, so the box's leave handling runs before the assertions.
                        f.txtIDNumber.Focus()
                        Application.DoEvents()
                        f.txtIDNumber.Text = "33"
                        f.btnRead.Focus()
                        Application.DoEvents()
                        ' 33h is 51, one above the 32h (50) limit. The entry is refused with one
                        ' box, and the box falls back to the previous value, 99 as the window
                        ' loads.
                        Assert.Equal({"ID number: ID number cannot exceed 32h."}, h.Boxes)
                        Assert.Equal("99", f.txtIDNumber.Text)
                        f.txtIDNumber.Focus()
                        f.txtIDNumber.Text = "2f"
                        f.btnRead.Focus()
                        Application.DoEvents()
                        ' A lowercase entry within range is accepted and shown in upper case.
                        Assert.Equal("2F", f.txtIDNumber.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Scan_finds_the_unit_stops_and_a_double_click_makes_it_current()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485", "02")
                        Dim f As fclsFormMain = h.Show()
                        Dim strID As String = f.txtIDNumber.Text
                        ' Before any scan the list is empty, so a double-click must leave the ID
                        ' as it was.
                        Harness.Raise(f.lstDriveID, "DoubleClick", EventArgs.Empty)
                        Assert.Equal(strID, f.txtIDNumber.Text)
                        ' The menu click toggles auto-detect, which is on when the window loads
                        ' (as the auto-detect test shows), so the scan runs with it off.
                        f.mnuAutoDetect.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' Registered before the click, because the scan handler pumps messages
                        ' while it runs. The harness timer tests this condition on each tick and
                        ' posts the Stop click once the first ID is listed.
                        h.When(Function() f.lstDriveID.Items.Count > 0, Sub() f.btnScanStop.PerformClick())
                        f.btnScanStart.PerformClick()
                        ' Only the drive at ID 02 answers, so the stopped scan lists that one
                        ' entry and counts one.
                        Assert.Equal({"02"}, f.lstDriveID.Items.Cast(Of String)())
                        Assert.Equal("1", f.lblNumFound.Text)
                        Assert.Equal("<<Scan complete.", f.lblMainStatus.Text)
                        f.txtIDNumber.Text = "99"
                        ' Selecting the found entry and double-clicking copies it into the ID box
                        ' over 99.
                        f.lstDriveID.SelectedIndex = 0
                        Harness.Raise(f.lstDriveID, "DoubleClick", EventArgs.Empty)
                        Assert.Equal("02", f.txtIDNumber.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Stored_extend_and_retract_positions_download_and_upload()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgHoming
                        f.hsbPositionExt.Value = 3000
                        f.hsbPositionRet.Value = 700
                        f.btnSendPosExt.PerformClick()
                        f.btnSendPosRet.PerformClick()
                        ' Both bars are overwritten with 1 after sending, so the reads must refill
                        ' them from the unit. No message box may appear along the way.
                        f.hsbPositionExt.Value = 1
                        f.hsbPositionRet.Value = 1
                        f.btnReadPosExt.PerformClick()
                        f.btnReadPosRet.PerformClick()
                        Assert.Equal(3000, f.hsbPositionExt.Value)
                        Assert.Equal(700, f.hsbPositionRet.Value)
                        Assert.Empty(h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub LVDT_extend_and_retract_readings_come_from_the_unit_moved_to_each_end()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "232")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgHoming
                        ' Neither LVDT button is given a value. Both readings come from the drive
                        ' process, shown as four hex digits.
                        f.btnReadLVDTExt.PerformClick()
                        f.btnReadLVDTRet.PerformClick()
                        Assert.Equal("0DAC", f.lblPositionExt.Text)
                        Assert.Equal("0258", f.lblPositionRet.Text)
                        Assert.Empty(h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Reference_source_downloads_and_uploads()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgCommand
                        f.hsbPositionSer.Value = 2000
                        f.btnSendRefSource.PerformClick()
                        f.hsbPositionSer.Value = 818
                        f.btnReadRefSource.PerformClick()
                        Assert.Equal(2000, f.hsbPositionSer.Value)
                        ' A white background after the read matches the white a label takes once
                        ' its value has been sent alone in the double-click test.
                        Assert.Equal(Color.White, f.lblPositionSer.BackColor)
                    End Sub)
    End Sub

    ''' <summary>
    ''' For 2:07 PM on 5 March 2019, a Tuesday, the header is the bytes 2, 5, 0, 3, 7, 227, 14, 7.
    ''' The year 2019 is split as 7*256+227 and the hour is taken on the 24-hour clock.
    ''' </summary>
    Private Shared Function FaultHistory(ByVal datWhen As Date, ByVal intFirstCount As Integer) As String
        Dim strHistory As String = Chr(datWhen.DayOfWeek) & Chr(datWhen.Day) & Chr(0) & Chr(datWhen.Month) &
            Chr(datWhen.Year \ 256) & Chr(datWhen.Year Mod 256) & Chr(datWhen.Hour) & Chr(datWhen.Minute)
        ' Nine counts follow, starting at intFirstCount, each two bytes with a zero high byte, so
        ' a count must fit in one byte. With 1 the counts run 1 to 9, making 26 bytes in all.
        For intCount As Integer = intFirstCount To intFirstCount + 8
            strHistory &= Chr(0) & Chr(intCount)
        Next
        Return strHistory
    End Function

    <Fact>
    Public Sub Read_fault_occurrences_shows_the_units_history()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        ' The history is written straight to the unit so the read has known data.
                        ' The third list entry then shows count 3 and the ninth shows count 9.
                        f.OmniSend(48, 13, FaultHistory(#3/5/2019 2:07:00 PM#, 1))
                        Assert.Equal(">>Download successful.", f.lblMainStatus.Text)
                        f.TabControl1.SelectedTab = f.tpgFault
                        f.btnReadFaultOc.PerformClick()
                        Assert.Equal("Tuesday  March 5, 2019", f.lblDate.Text)
                        Assert.Equal("14:07", f.lblTime.Text)
                        Assert.Equal("Over current               3", f.lstFaultOc.Items(2))
                        Assert.Equal("Overload                   9", f.lstFaultOc.Items(8))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Reset_fault_occurrences_writes_today_and_zero_counts()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "232")
                        Dim f As fclsFormMain = h.Show()
                        f.OmniSend(48, 13, FaultHistory(#3/5/2019 2:07:00 PM#, 1))
                        Assert.Equal(">>Download successful.", f.lblMainStatus.Text)
                        f.TabControl1.SelectedTab = f.tpgFault
                        ' Resetting writes today's date and zero counts back to the unit. The one
                        ' box recorded is the ID prompt, and the prompt menu stays checked.
                        f.btnResetFaultOc.PerformClick()
                        Assert.EndsWith(Date.Today.Day & ", " & Date.Today.Year, f.lblDate.Text)
                        Assert.All(f.lstFaultOc.Items.Cast(Of String)(), Sub(strItem) Assert.EndsWith(" 0", strItem))
                        Assert.True(f.mnuIDPrompt.Checked)
                        Assert.Equal({"Fault occurence: Communicate using the current ID number?"}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Monitor_polls_until_stopped_and_the_peaks_reset()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        f.optFollow10v.Checked = True
                        f.TabControl1.SelectedTab = f.tpgMonDrive
                        ' The unit moves an eighth of the way to its reference (819) on each poll.
                        h.When(Function() f.lblAbsPos.Text = "819", Sub() f.btnMonStop.PerformClick())
                        ' The watch above presses Stop from inside the polling started here, once
                        ' the absolute position reaches 819.
                        f.btnMonStart.PerformClick()
                        Assert.Empty(h.Boxes)
                        ' Command 819 of 4095 on the -10 V to +10 V scale lies below mid-scale.
                        Assert.Equal("-06.01", f.lblCommandPos.Text)
                        Assert.Equal("0.99", f.lblLVDTPos.Text)
                        Assert.Equal("04", f.lblFCode.Text)
                        Assert.Equal(Color.Red, f.lblLiteStop.BackColor)
                        Assert.True(f.btnMonStart.Enabled)
                        ' Peaks were recorded while polling, so the reset buttons have something
                        ' to clear: the positive peak goes to 00.00 and the negative to -00.00.
                        Assert.NotEqual("00.00", f.lblPeakPlus.Text)
                        f.btnResetPlus.PerformClick()
                        f.btnResetMinus.PerformClick()
                        Assert.Equal("00.00", f.lblPeakPlus.Text)
                        Assert.Equal("-00.00", f.lblPeakMinus.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Monitor_on_RS485_skips_no_echo_after_a_job_tried_on_RS232()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        ' The drive answers on RS485 but the INI names RS232, and auto-detect is
                        ' switched off next, so the first read must fail.
                        h.SetIniLine("232")
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAutoDetect.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnRead.PerformClick()
                        Assert.Equal("Communication Status: Unit has stopped reponding.", h.Boxes.Last())
                        ' RS485 is chosen by hand after the failure, so the monitor polls on the
                        ' line the drive really uses.
                        f.mnuRS485.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgMonDrive
                        h.When(Function() f.lblFCode.Text = "04", Sub() f.btnMonStop.PerformClick())
                        f.btnMonStart.PerformClick()
                        ' The total of two includes the read's failure message, so the monitor run
                        ' raised at most one box.
                        Assert.Equal(2, h.Boxes.Count)
                        Assert.Equal("99", f.lblIDNum.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Monitor_stops_when_another_tab_is_chosen()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgMonDrive
                        Dim blnForced As Boolean
                        ' The first watch changes tab once a nonzero position shows that polling
                        ' is under way.
                        h.When(Function() f.lblAbsPos.Text <> "0", Sub() f.TabControl1.SelectedTab = f.tpgFault)
                        ' This fires only if Stop is still enabled on the Fault tab. It then adds
                        ' a watch for a later tick that records whether Stop is still enabled and
                        ' sets gblnStopped, so polling ends and the test cannot hang.
                        h.When(Function() f.TabControl1.SelectedTab Is f.tpgFault AndAlso f.btnMonStop.Enabled,
                               Sub()
                                   h.When(Function() True, Sub()
                                                               blnForced = f.btnMonStop.Enabled
                                                               f.gblnStopped = True
                                                           End Sub)
                               End Sub)
                        f.btnMonStart.Focus()
                        f.btnMonStart.PerformClick()
                        ' False means either the second watch never fired or Stop was already
                        ' disabled by the next tick. Either way, the tab change itself ended
                        ' monitoring.
                        Assert.False(blnForced)
                        Assert.True(f.btnMonStart.Enabled)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Every value a double-click sends alone, with a value to send.
    ''' </summary>
    Friend Shared Function SingleSettings(ByVal f As fclsFormMain) As Tuple(Of ScrollBar, Label, Integer)()
        ' The list holds twenty-one triples of bar, its label and a value to send. Setting
        ' ScrollBar.Value outside Minimum to Maximum throws, so each value must lie in its bar's
        ' range.
        Return {Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbAccel, f.lblAccel, 100),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbCurrentPeak, f.lblCurrentPeak, 1500),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbCurrentHome, f.lblCurrentHome, 300),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbCurrentSeat, f.lblCurrentSeat, 400),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbCutoffLT, f.lblCutoffLT, 100),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbCutoffUT, f.lblCutoffUT, 4000),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbDeadband, f.lblDeadband, 50),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbFaultDelay, f.lblFaultDelay, 1000),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbFollowError, f.lblFollowError, 2000),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbGainDerv, f.lblGainDerv, 10),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbGainIntg, f.lblGainIntg, 40),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbGainProp, f.lblGainProp, 200),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbOffset, f.lblOffset, -20),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbOffsetHome, f.lblOffsetHome, -300),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbGainScale, f.lblGainScale, 100),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbSpdExt, f.lblSpdExt, 2000),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbSpdHome, f.lblSpdHome, 300),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbSpdMoveLOR, f.lblSpdMoveLOR, 500),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbSpdRet, f.lblSpdRet, 1500),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbPositionEmg, f.lblPositionEmg, 2000),
                Tuple.Create(Of ScrollBar, Label, Integer)(f.hsbPwrOnDelay, f.lblPwrOnDelay, 50)}
    End Function

    <Fact>
    Public Sub Double_clicking_a_changed_value_sends_that_setting_alone()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        For Each objSetting In SingleSettings(f)
                            ' Setting a bar turns its label yellow, marking the value as unsent.
                            ' Double-clicking the label sends that one setting, and the label
                            ' turns white again.
                            objSetting.Item1.Value = objSetting.Item3
                            Assert.Equal(Color.Yellow, objSetting.Item2.BackColor)
                            Harness.Raise(objSetting.Item2, "DoubleClick", EventArgs.Empty)
                            Assert.Equal(Color.White, objSetting.Item2.BackColor)
                        Next
                        ' After defaults, a single upload must bring every setting back, proving
                        ' that each double-click reached the unit.
                        f.mnuDefault.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnRead.PerformClick()
                        For Each objSetting In SingleSettings(f)
                            Assert.Equal(objSetting.Item3, objSetting.Item1.Value)
                        Next
                        ' The only recorded box is the upload's prompt, so none of the single
                        ' sends raised one.
                        Assert.Single(h.Boxes)
                        ' 51.2 / (80 / 6) = 3.84: limit 3, and 840 * 65 = D548 for the fraction.
                        f.hsbAccel.Value = 80
                        Harness.Raise(f.lblAccel, "DoubleClick", EventArgs.Empty)
                        Dim strAccel As String = ""
                        f.OmniRead(5, 2, strAccel)
                        ' The bytes read back are a zero, the whole limit 3, then the fraction
                        ' 54600 as D5h and 48h, high byte first.
                        Assert.Equal(Chr(0) & Chr(3) & Chr(&HD5) & Chr(&H48), strAccel)
                    End Sub)
    End Sub

    <Fact>
    Public Sub CRC16_is_the_Modbus_CRC()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        Dim strCrc As String = ""
                        ' The frame is the common Modbus read-holding-registers request (unit 1,
                        ' function 3, start 0, count 10). Its CRC goes on the line as C5h then
                        ' CDh, low byte first as Modbus sends it.
                        f.CRC16(Chr(1) & Chr(3) & Chr(0) & Chr(0) & Chr(0) & Chr(10), strCrc)
                        Assert.Equal(Chr(&HC5) & Chr(&HCD), strCrc)
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_reply_with_a_bad_CRC_is_refused_and_reported()
        Harness.Run(Sub(h)
                        ' The peer answers only 8-byte frames, with a reply that ends in two zero
                        ' bytes where its checksum belongs. Other frames get no reply.
                        h.StartPeer("485", Function(strFrame) If(strFrame.Length = 8, Chr(&H99) & Chr(3) & Chr(4) & Chr(0) & Chr(5) & "3S" & Chr(0) & Chr(0), Nothing))
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAutoDetect.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("Communication Status: CRC checksum failure.", h.Boxes.Last())
                        Assert.Equal("<<Communication failure.", f.lblMainStatus.Text)
                        ' A refused reply leaves the ID box at its starting 99.
                        Assert.Equal("99", f.txtIDNumber.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub With_no_unit_answering_the_job_ends_in_a_message_and_the_window_stays_usable()
        Harness.Run(Sub(h)
                        ' The peer never replies, so the job can only end by giving up on the
                        ' unit.
                        h.StartPeer("485", Function(strFrame) Nothing)
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAutoDetect.PerformClick()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnRead.PerformClick()
                        Assert.Equal("Communication Status: Unit has stopped reponding.", h.Boxes.Last())
                        ' After the failure the port is closed and the button is enabled again, so
                        ' the window can take another job.
                        Assert.False(f.srlPort.IsOpen)
                        Assert.True(f.btnRead.Enabled)
                        ' Switching auto-detect back on changes the failure message to the
                        ' auto-detect one.
                        f.mnuAutoDetect.PerformClick()
                        f.btnRead.PerformClick()
                        Assert.StartsWith("Auto-Detect - failed: Unit is not responding.", h.Boxes.Last())
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_port_that_is_not_there_is_reported_by_the_error_trap()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' Nothing is linked as COM1 in this test's folder, so opening the port
                        ' fails. The error is the second box recorded, and its text names the
                        ' port.
                        f.btnRead.PerformClick()
                        Assert.StartsWith("General Error: Error #57", h.Boxes(1))
                        Assert.Contains("COM1", h.Boxes(1))
                        Assert.False(f.srlPort.IsOpen)
                    End Sub)
    End Sub

End Class
