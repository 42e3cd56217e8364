Imports System.IO

''' <summary>
''' The File, Options and About menus.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub A_saved_setup_opens_again_with_the_same_settings_and_comments()
        ' The comma and the line break in the comment text check that both survive the save and
        ' open round trip; the test expects the text back with a trailing CrLf added.
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        Dim strFile As String = Path.Combine(h.Folder, "setup.dat")
                        ' Each slider and option is moved away from its default so that the later
                        ' Restore defaults step changes it. Otherwise the values asserted after
                        ' opening could not come from the file.
                        f.hsbGainProp.Value = 123
                        f.hsbOffsetHome.Value = -20
                        f.hsbCutoffLT.Value = 300
                        f.hsbPositionExt.Value = 3000
                        f.hsbPositionEmg.Value = 2000
                        f.hsbPwrOnDelay.Value = 25
                        f.optFollow10v.PerformClick()
                        f.optHomeExt.PerformClick()
                        f.optFailRet.PerformClick()
                        f.chkFltOutput82.Checked = True
                        f.nudMPoles.Value = 8
                        f.txtStroke.Text = "04.500"
                        f.txtLead.Text = "0.250"
                        f.txtComments.Text = "First line" & vbCrLf & "Second, with a comma"
                        h.PickFile(f.dlgSaveFile, strFile)
                        f.mnuSave.PerformClick()
                        Assert.True(f.gblnSaved)
                        ' Restore defaults runs between the save and the open, so every value
                        ' asserted later must have been read from the file.
                        f.mnuDefault.PerformClick()
                        ' The comments are emptied by hand, so the open must bring the comment
                        ' text back.
                        f.txtComments.Text = ""
                        h.PickFile(f.dlgOpenFile, strFile)
                        f.mnuOpen.PerformClick()
                        ' Any message box caption starting with "File Error" means the read
                        ' failed, even if some controls were filled.
                        Assert.DoesNotContain(h.Boxes, Function(strBox) strBox.StartsWith("File Error"))
                        Assert.Equal(123, f.hsbGainProp.Value)
                        Assert.Equal(-20, f.hsbOffsetHome.Value)
                        Assert.Equal(300, f.hsbCutoffLT.Value)
                        Assert.Equal(3000, f.hsbPositionExt.Value)
                        Assert.Equal(2000, f.hsbPositionEmg.Value)
                        Assert.Equal(25, f.hsbPwrOnDelay.Value)
                        Assert.True(f.optFollow10v.Checked)
                        Assert.True(f.optHomeExt.Checked)
                        Assert.True(f.optFailRet.Checked)
                        Assert.True(f.chkFltOutput82.Checked)
                        Assert.Equal(8D, f.nudMPoles.Value)
                        Assert.Equal("04.500", f.txtStroke.Text)
                        ' On the stroke and lead of the file, though these sliders come back unchanged.
                        Assert.Equal("-00.022", f.lblOffsetHome.Text)
                        ' The label must be white as well as showing the value.
                        Assert.Equal("01.39", f.lblSpdMoveLOR.Text)
                        Assert.Equal(Color.White, f.lblSpdMoveLOR.BackColor)
                        Assert.Equal("First line" & vbCrLf & "Second, with a comma" & vbCrLf, f.txtComments.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Restore_defaults_gives_back_the_default_settings_and_the_speeds_for_the_default_lead()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        ' Focus moves into the lead box and then away from it, with DoEvents after
                        ' each move so that the pending focus messages are handled. The speed
                        ' labels are expected to follow the new lead only after that.
                        f.txtLead.Focus()
                        Application.DoEvents()
                        f.txtLead.Text = "0.25"
                        f.txtStroke.Focus()
                        Application.DoEvents()
                        ' 06.25 is 1.25 times the default 05.00, just as 0.25 is 1.25 times the
                        ' default lead 0.200.
                        Assert.Equal("06.25", f.lblSpdExt.Text)
                        f.hsbGainProp.Value = 123
                        f.optHomeExt.PerformClick()
                        f.mnuDefault.PerformClick()
                        Assert.Equal("0.200", f.txtLead.Text)
                        Assert.Equal("080", f.lblGainProp.Text)
                        Assert.True(f.optHomeRet.Checked)
                        ' The four speed labels are compared as one array, so a mismatch shows
                        ' every label at once.
                        Assert.Equal({"05.00", "05.00", "00.60", "01.11"}, {f.lblSpdExt.Text, f.lblSpdRet.Text, f.lblSpdHome.Text, f.lblSpdMoveLOR.Text})
                    End Sub)
    End Sub

    <Fact>
    Public Sub Port_and_line_settings_are_written_to_CUSTOMER_INI_and_read_by_a_new_window()
        Harness.Run(Sub(h)
                        ' The drive is started as "S" on "232" before the window opens, so that
                        ' the CommSetup call below has something to find.
                        h.StartDrive("S", "232")
                        Dim f As fclsFormMain = h.Show()
                        ' Auto-detect leaves the port open for the job that follows it.
                        Dim blnSetup As Boolean = True
                        f.CommSetup(blnSetup)
                        Assert.True(f.srlPort.IsOpen)
                        ' Clicking COM2 and RS485 must clear COM1 and RS232, so each menu pair
                        ' behaves as a single choice.
                        f.mnuCom2.PerformClick()
                        f.mnuRS485.PerformClick()
                        Assert.False(f.mnuCom1.Checked)
                        Assert.True(f.mnuCom2.Checked)
                        Assert.False(f.mnuRS232.Checked)
                        Assert.True(f.mnuRS485.Checked)
                        ' CUSTOMER.INI is read by relative path from the working directory. The
                        ' entries are expected inside double quotes, and RS485 is stored as
                        ' LINETYPE=1.
                        Dim strIni As String = File.ReadAllText("CUSTOMER.INI")
                        Assert.Contains("""COMPORT=COM2""", strIni)
                        Assert.Contains("""LINETYPE=1""", strIni)
                        ' The first window is disposed before the second is shown, so the second
                        ' can only get COM2 and RS485 from CUSTOMER.INI.
                        f.Dispose()
                        f = h.Show()
                        Assert.Empty(h.Boxes)
                        Assert.True(f.mnuCom2.Checked)
                        Assert.True(f.mnuRS485.Checked)
                        Assert.Equal("COM2", f.srlPort.PortName)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Clear_comments_keeps_the_text_on_No_and_empties_it_on_Yes()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        f.txtComments.Text = "Keep me"
                        ' One No is queued for the first press. The second press has no queued
                        ' answer and is expected to empty the text, as on Yes.
                        h.Answers.Enqueue(DialogResult.No)
                        f.btnClear.PerformClick()
                        Assert.Equal("Keep me", f.txtComments.Text)
                        f.btnClear.PerformClick()
                        Assert.Equal("", f.txtComments.Text)
                        ' Both presses must show the same confirmation, so the No answer does not
                        ' skip the question the next time.
                        Assert.Equal({"Clear comments: Are you sure?", "Clear comments: Are you sure?"}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Print_makes_the_two_page_report()
        Harness.Run(Sub(h)
                        Dim strOut As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                        ' The time of the request is taken before the window opens, so the search
                        ' below accepts only PDFs written after it.
                        Dim datAsked As Date = Date.Now
                        Dim f As fclsFormMain = h.Show()
                        f.txtComments.Text = "Printed by the test"
                        f.mnuPrint.PerformClick()
                        Assert.Empty(h.Boxes)
                        ' cups-pdf writes the report into ~/PDF, and may still be writing when it appears.
                        Dim strInfo As String = ""
                        Dim strPdf As String = Nothing
                        ' The loop polls every 200 ms and gives up one minute after the request.
                        ' It stops once pdfinfo reports "Pages:", which shows the file is
                        ' readable. A PDF stamped up to one second before the request still
                        ' counts. If none appears, strInfo stays empty and the page-count
                        ' assertion fails.
                        Do Until strInfo.Contains("Pages:") OrElse Date.Now > datAsked.AddMinutes(1)
                            Threading.Thread.Sleep(200)
                            strPdf = If(Directory.Exists(strOut), New DirectoryInfo(strOut).GetFiles("*.pdf").Where(Function(fi) fi.LastWriteTime >= datAsked.AddSeconds(-1)).Select(Function(fi) fi.FullName).FirstOrDefault(), Nothing)
                            If strPdf IsNot Nothing Then strInfo = Run("pdfinfo", """" & strPdf & """")
                        Loop
                        Assert.Matches("Pages:\s+2\n", strInfo)
                        ' With "-" as the output file, pdftotext writes the laid-out text to
                        ' standard output, where Run collects it.
                        Dim strText As String = Run("pdftotext", "-layout """ & strPdf & """ -")
                        Assert.Contains("<- Unit information ->", strText)
                        Assert.Contains("Valve stroke(in)      : 06.000", strText)
                        Assert.Contains("< Fault Occurence Count >", strText)
                        Assert.Contains("Printed by the test", strText)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Starts the tool directly rather than through the shell, because output can only be
    ''' redirected that way. It returns everything the tool writes to standard output. ReadToEnd
    ''' blocks until the tool closes its output.
    ''' </summary>
    Private Shared Function Run(ByVal strFile As String, ByVal strArguments As String) As String
        Using prcTool As Process = Process.Start(New ProcessStartInfo(strFile, strArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return prcTool.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub Options_items_turn_their_check_on_and_off_and_the_scan_follows_Auto_Detect()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgUDLoad
                        ' With Auto-Detect checked, Scan must refuse to start and explain why.
                        f.btnScanStart.PerformClick()
                        Assert.Equal({"Scan: 'Auto-Detect' must be disabled."}, h.Boxes)
                        f.mnuAutoDetect.PerformClick()
                        Assert.False(f.mnuAutoDetect.Checked)
                        f.btnScanStart.PerformClick()
                        ' With Auto-Detect off, Scan goes on and is expected to fail with General
                        ' Error #57. That box follows the first one, at index 1.
                        Assert.StartsWith("General Error: Error #57", h.Boxes(1))
                        f.mnuAutoDetect.PerformClick()
                        Assert.True(f.mnuAutoDetect.Checked)
                        f.mnuIDPrompt.PerformClick()
                        Assert.False(f.mnuIDPrompt.Checked)
                        f.mnuIDPrompt.PerformClick()
                        Assert.True(f.mnuIDPrompt.Checked)
                        ' gblnSaved is set by hand so the test can see Duplex clear it. Unlike the
                        ' Auto-Detect and ID Prompt items, toggling Duplex counts as a change that
                        ' needs saving.
                        f.gblnSaved = True
                        f.mnuDuplex.PerformClick()
                        Assert.True(f.mnuDuplex.Checked)
                        Assert.False(f.gblnSaved)
                        f.mnuDuplex.PerformClick()
                        Assert.False(f.mnuDuplex.Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Exit_asks_to_save_changes_or_to_confirm()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        ' After Show, the settings count as unsaved, so the first Exit asks
                        ' whether to save. Cancel must keep the window open.
                        h.Answers.Enqueue(DialogResult.Cancel)
                        f.mnuExit.PerformClick()
                        Assert.True(f.Visible)
                        ' Once the settings count as saved, Exit asks only for confirmation. With
                        ' no queued answer, it closes the window.
                        f.gblnSaved = True
                        f.mnuExit.PerformClick()
                        Assert.Equal({"Confirm Exit: Control values have changed, save before exiting?", "Confirm Exit: Are you sure?"}, h.Boxes)
                        Assert.False(f.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub About_shows_the_name_and_version()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.mnuAbout.PerformClick()
                        Assert.Equal({"About: TordaTec" & vbCrLf & "Version 1.0.0.0"}, h.Boxes)
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_setup_file_that_is_too_short_is_reported_and_the_window_stays_usable()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        Dim strShort As String = Path.Combine(h.Folder, "short.dat")
                        ' A setup file holds 36 lines; this one has two. Reading it must fail with
                        ' one File Error box and leave the stroke at its default.
                        File.WriteAllLines(strShort, {"Model     8", "SpdExt    50"})
                        h.PickFile(f.dlgOpenFile, strShort)
                        f.mnuOpen.PerformClick()
                        Assert.Single(h.Boxes)
                        Assert.StartsWith("File Error: ", h.Boxes(0))
                        Assert.Equal("06.000", f.txtStroke.Text)
                        ' Saving over the short file after the failed open must still work and
                        ' write a complete 36-line setup.
                        h.PickFile(f.dlgSaveFile, strShort)
                        f.mnuSave.PerformClick()
                        Assert.True(f.gblnSaved)
                        Assert.Equal(36, File.ReadAllLines(strShort).Length)
                    End Sub)
    End Sub

End Class
