''' <summary>
''' Each job of the window against the stand-in drive as a firmware S unit.
''' </summary>
Public Class DriveSTests

    <Fact>
    Public Sub Upload_fills_the_tabs_from_the_unit()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485")
                        Dim f As fclsFormMain = h.Show()
                        f.hsbGainProp.Value = 200
                        f.txtStroke.Text = "04.000"
                        f.TabControl1.SelectedTab = f.tpgUDLoad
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
                        f.btnSend.PerformClick()
                        Assert.Equal(" Download complete.", f.lblMainStatus.Text)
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
                        h.StartDrive("S", "232", "01", "7")
                        h.SetIniLine("485")
                        Dim f As fclsFormMain = h.Show()
                        f.optVersionR.Checked = True
                        f.TabControl1.SelectedTab = f.tpgUDLoad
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
                        f.btnReadIDNum.PerformClick()
                        Assert.Equal("05", f.txtIDNumber.Text)
                        f.txtIDNumber.Text = "1A"
                        f.btnSendIDNum.PerformClick()
                        Assert.Equal("  Current Unit ID# 1A  ", f.sbpPanel2.Text)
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
                        f.txtIDNumber.Focus()
                        Application.DoEvents()
                        f.txtIDNumber.Text = "33"
                        f.btnRead.Focus()
                        Application.DoEvents()
                        Assert.Equal({"ID number: ID number cannot exceed 32h."}, h.Boxes)
                        Assert.Equal("99", f.txtIDNumber.Text)
                        f.txtIDNumber.Focus()
                        f.txtIDNumber.Text = "2f"
                        f.btnRead.Focus()
                        Application.DoEvents()
                        Assert.Equal("2F", f.txtIDNumber.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Scan_finds_the_unit_stops_and_a_double_click_makes_it_current()
        Harness.Run(Sub(h)
                        h.StartDrive("S", "485", "02")
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAutoDetect.Checked = False
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        h.When(Function() f.lstDriveID.Items.Count > 0, Sub() f.btnScanStop.PerformClick())
                        f.btnScanStart.PerformClick()
                        Assert.Equal({"02"}, f.lstDriveID.Items.Cast(Of String)())
                        Assert.Equal("1", f.lblNumFound.Text)
                        Assert.Equal("<<Scan complete.", f.lblMainStatus.Text)
                        f.txtIDNumber.Text = "99"
                        f.lstDriveID.SelectedIndex = 0
                        Harness.DoubleClick(f.lstDriveID)
                        Assert.Equal("02", f.txtIDNumber.Text)
                    End Sub)
    End Sub

End Class
