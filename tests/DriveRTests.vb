''' <summary>
''' Each job of the window against the stand-in drive as a firmware R unit.
''' </summary>
Public Class DriveRTests

    <Fact>
    Public Sub Upload_reads_every_parameter_into_the_tabs()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "485", "03")
                        Dim f As fclsFormMain = h.Show()
                        f.hsbGainProp.Value = 200
                        f.txtStroke.Text = "04.000"
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnRead.PerformClick()
                        Assert.Equal(" Upload complete.", f.lblMainStatus.Text)
                        Assert.Equal("080", f.lblGainProp.Text)
                        Assert.Equal("06.000", f.txtStroke.Text)
                        Assert.True(f.optVersionR.Checked)
                        Assert.Equal(Color.White, f.lblGainProp.BackColor)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Download_then_upload_gives_back_the_same_values()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "232", "03")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnRead.PerformClick()
                        f.hsbGainProp.Value = 165
                        f.hsbPwrOnDelay.Value = 25
                        f.hsbPositionEmg.Value = 1000
                        ' A negative offset and a checked fault output box are among the sent
                        ' values, so sign and check state must survive the round trip.
                        f.hsbOffsetHome.Value = -5
                        f.chkFltOutput82.Checked = True
                        f.btnSend.PerformClick()
                        Assert.Equal(" Download complete.", f.lblMainStatus.Text)
                        f.mnuDefault.PerformClick()
                        f.btnRead.PerformClick()
                        Assert.Equal(" Upload complete.", f.lblMainStatus.Text)
                        Assert.Equal(165, f.hsbGainProp.Value)
                        Assert.Equal(25, f.hsbPwrOnDelay.Value)
                        Assert.Equal(1000, f.hsbPositionEmg.Value)
                        Assert.Equal(-5, f.hsbOffsetHome.Value)
                        Assert.True(f.chkFltOutput82.Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Auto_detect_recognises_an_R_unit_and_turns_ID_99_into_09()
        Harness.Run(Sub(h)
                        ' The unit speaks RS232 with version digit 5 while the ini line names 485,
                        ' so detection must switch the line to RS232 and find firmware R.
                        h.StartDrive("R", "232", "09", "5")
                        h.SetIniLine("485")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnReadIDNum.PerformClick()
                        Assert.True(f.mnuRS232.Checked)
                        Assert.True(f.optVersionR.Checked)
                        Assert.Equal("5", f.lblVersion.Text)
                        ' An R unit's address is 90h plus its ID, so 09 gives 99h, the address any
                        ' unit answers; the box still shows 09.
                        Assert.Equal("09", f.txtIDNumber.Text)
                        Assert.Equal(264, f.hsbGainProp.Maximum)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Read_ID_then_send_ID_changes_the_unit_ID()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "485", "05")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("05", f.txtIDNumber.Text)
                        f.txtIDNumber.Text = "0A"
                        f.btnSendIDNum.PerformClick()
                        Assert.Equal(" Download complete.", f.lblMainStatus.Text)
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("0A", f.txtIDNumber.Text)
                        Assert.Equal("  Current Unit ID# 0A ", f.StatusBar1.Panels(2).Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_the_ID_box_refuses_IDs_above_0Fh_and_0Dh()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' An ID above 0Fh and 0Dh, the latter typed in lower case, each put 99
                        ' back in the box; as a byte, 0Dh is the carriage return that ends every R
                        ' frame.
                        For Each strTyped As String In {"10", "0d"}
                            f.txtIDNumber.Focus()
                            Application.DoEvents()
                            f.txtIDNumber.Text = strTyped
                            ' Moving focus away with DoEvents lets the ID box's leave check run
                            ' before the assert.
                            f.btnRead.Focus()
                            Application.DoEvents()
                            Assert.Equal("99", f.txtIDNumber.Text)
                        Next
                        Assert.Equal({"ID number: ID number cannot exceed 0Fh.", "ID number: 0D is reserved, select another number."}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Scan_finds_the_unit_stops_and_a_double_click_makes_it_current()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "232", "02")
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAutoDetect.PerformClick()
                        f.optVersionR.Checked = True
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' Stop is clicked once the list holds an entry, so the scan ends with just
                        ' 02 listed and the status still reads complete.
                        h.When(Function() f.lstDriveID.Items.Count > 0, Sub() f.btnScanStop.PerformClick())
                        f.btnScanStart.PerformClick()
                        Assert.Equal({"02"}, f.lstDriveID.Items.Cast(Of String)())
                        Assert.Equal("<<Scan complete.", f.lblMainStatus.Text)
                        ' A different ID is typed first so the double-click is seen to copy the
                        ' listed 02 into the box.
                        f.txtIDNumber.Text = "05"
                        f.lstDriveID.SelectedIndex = 0
                        Harness.Raise(f.lstDriveID, "DoubleClick", EventArgs.Empty)
                        Assert.Equal("02", f.txtIDNumber.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Stored_positions_LVDT_readings_and_reference_source_go_through_SH_SL_and_SS()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "485", "04")
                        Dim f As fclsFormMain = h.Show()
                        f.txtIDNumber.Text = "04"
                        f.TabControl1.SelectedTab = f.tpgHoming
                        f.btnReadLVDTExt.PerformClick()
                        f.btnReadLVDTRet.PerformClick()
                        Assert.Equal("0DAC", f.lblPositionExt.Text)
                        Assert.Equal("0258", f.lblPositionRet.Text)
                        f.hsbPositionExt.Value = 3000
                        f.hsbPositionRet.Value = 700
                        f.btnSendPosExt.PerformClick()
                        f.btnSendPosRet.PerformClick()
                        f.hsbPositionExt.Value = 1
                        f.hsbPositionRet.Value = 1
                        f.btnReadPosExt.PerformClick()
                        f.btnReadPosRet.PerformClick()
                        Assert.Equal(3000, f.hsbPositionExt.Value)
                        Assert.Equal(700, f.hsbPositionRet.Value)
                        f.TabControl1.SelectedTab = f.tpgCommand
                        f.hsbPositionSer.Value = 2000
                        f.btnSendRefSource.PerformClick()
                        ' The value is moved to 818 before reading so the read is seen to restore
                        ' 2000.
                        f.hsbPositionSer.Value = 818
                        f.btnReadRefSource.PerformClick()
                        Assert.Equal(2000, f.hsbPositionSer.Value)
                        Assert.Empty(h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Double_clicking_a_changed_value_sends_it_and_reads_it_back()
        Harness.Run(Sub(h)
                        h.StartDrive("R", "485", "01")
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.btnReadIDNum.PerformClick()
                        ' Each setting gets its test value and its control is double-clicked;
                        ' white afterwards shows the send and read-back went through.
                        For Each objSetting In DriveSTests.SingleSettings(f)
                            objSetting.Item1.Value = objSetting.Item3
                            Harness.Raise(objSetting.Item2, "DoubleClick", EventArgs.Empty)
                            Assert.Equal(Color.White, objSetting.Item2.BackColor)
                        Next
                        ' The only box expected comes from reading the ID, so no double-click may
                        ' raise a message.
                        Assert.Equal({"Read ID number: Verify connection to a SINGLE UNIT ONLY."}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Fault_occurrences_are_refused_politely_on_R()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        f.TabControl1.SelectedTab = f.tpgFault
                        f.btnReadFaultOc.PerformClick()
                        f.btnResetFaultOc.PerformClick()
                        ' The two buttons word their refusals differently, and both texts are
                        ' pinned exactly, spacing and spelling included.
                        Assert.Equal({"Fault occurence: This feature is only available with 'S' version firmware.",
                                      "Fault occurence: This feature is only available with version 'S' firmware ."}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SingleSend_writes_DY_PG_and_DP_and_compares_their_read_back_forms()
        Harness.Run(Sub(h)
                        Dim strFrames As New List(Of String)
                        ' Only reads, four characters of address, code and carriage return, are
                        ' answered; writes get Nothing, as a firmware R unit gives no answer to
                        ' them.
                        h.StartPeer("485", Function(strFrame)
                                               strFrames.Add(strFrame)
                                               Select Case strFrame.Substring(1, 2)
                                                   ' DY 25 goes out as 25+128 and comes back as 25;
                                                   ' gain 165 is 10×16+5, sent as 10+128 and 5, and
                                                   ' handed back as ':5', each byte plus 48.
                                                   Case "DY" : Return If(strFrame.Length = 4, "DY" & Chr(25) & vbCr, Nothing)
                                                   Case "PG" : Return If(strFrame.Length = 4, "PG:5" & vbCr, Nothing)
                                                   ' 1000 is 03E8h: sent with 80h set on the high byte,
                                                   ' handed back without it.
                                                   Case "DP" : Return If(strFrame.Length = 4, "DP" & Chr(3) & Chr(&HE8) & vbCr, Nothing)
                                               End Select
                                               Return Nothing
                                           End Function)
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        ' ID 09 makes every frame below start with 90h + 9 = 99h.
                        f.txtIDNumber.Text = "09"
                        f.hsbPwrOnDelay.Value = 25
                        f.hsbGainProp.Value = 165
                        f.hsbPositionEmg.Value = 1000
                        ' Indexes 21, 22 and 25 produce the DY, PG and DP frames, in that order,
                        ' as the expected list shows.
                        For Each intIndex As Integer In {21, 22, 25}
                            f.gblnSent = False
                            f.SingleSend(intIndex)
                            Assert.True(f.gblnSent)
                        Next
                        ' The line end reads bytes as ISO 8859-1 characters, so byte N is ChrW(N) here.
                        Assert.Equal({ChrW(&H99) & "DY" & ChrW(25 + 128) & vbCr, ChrW(&H99) & "DY" & vbCr,
                                      ChrW(&H99) & "PG" & ChrW(10 + 128) & ChrW(5) & vbCr, ChrW(&H99) & "PG" & vbCr,
                                      ChrW(&H99) & "DP" & ChrW(3 + 128) & ChrW(&HE8) & vbCr, ChrW(&H99) & "DP" & vbCr}, strFrames)
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_unit_that_hands_back_another_value_ends_in_a_verify_error()
        Harness.Run(Sub(h)
                        ' Every read gets PG00, which never matches the ':5' that gain 165 should
                        ' read back as.
                        h.StartPeer("485", Function(strFrame) If(strFrame.Length = 4, "PG00" & vbCr, Nothing))
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        f.txtIDNumber.Text = "09"
                        f.hsbGainProp.Value = 165
                        f.gblnSent = False
                        f.SingleSend(22)
                        ' A failed compare leaves gblnSent False, raises one box and puts the
                        ' index 22 into the status text.
                        Assert.False(f.gblnSent)
                        Assert.Equal({"Communication error: Verify error."}, h.Boxes)
                        Assert.Equal(" Verify error, Parameter >(22)", f.lblMainStatus.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_stroke_of_one_revolution_or_less_is_refused()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        ' A stroke of 00.200 is refused before anything is stored, so gstrPar(1)
                        ' stays Nothing and the entry-error box is the only trace.
                        f.txtStroke.Text = "00.200"
                        f.OldDataDL()
                        Assert.Equal({"Entry error: Motor revolutions must be greater than 1"}, h.Boxes)
                        Assert.Null(f.gstrPar(1))
                    End Sub)
    End Sub

End Class
