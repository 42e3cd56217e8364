''' <summary>
''' The option buttons, text boxes and check boxes of the tabs.
''' </summary>
Public Class ControlTests

    <Fact>
    Public Sub Option_clicks_and_the_eighth_fault_row_mark_the_change()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        ' Setting the flag first lets the next assert show that the click alone
                        ' cleared it and marked the settings as changed, with yellow on the chosen
                        ' option.
                        f.gblnSaved = True
                        f.opt4maExt.PerformClick()
                        Assert.False(f.gblnSaved)
                        Assert.Equal(Color.Yellow, f.opt4maExt.BackColor)
                        ' Choosing optUseLVDT leaves chkResZero unusable, and choosing
                        ' optHomeLimit enables it again; the option left behind turns silver while
                        ' the newly chosen one turns yellow.
                        f.optUseLVDT.PerformClick()
                        Assert.False(f.chkResZero.Enabled)
                        f.optHomeLimit.PerformClick()
                        Assert.True(f.chkResZero.Enabled)
                        Assert.Equal(Color.Silver, f.optUseLVDT.BackColor)
                        Assert.Equal(Color.Yellow, f.optHomeLimit.BackColor)
                        f.gblnSaved = True
                        ' The box is clicked by raising its Click event rather than by setting
                        ' Checked, and that alone must both check it and clear gblnSaved again.
                        Harness.Raise(f.chkFltOutput82, "Click", EventArgs.Empty)
                        Assert.True(f.chkFltOutput82.Checked)
                        Assert.False(f.gblnSaved)
                    End Sub)
    End Sub

    <Fact>
    Public Sub The_command_source_moves_the_reference_rest_position_and_relabels_the_cutoffs()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.TabControl1.SelectedTab = f.tpgCommand
                        ' Each source leaves the other option enabled: optFollow10v allows a
                        ' reference of 0, and optFollow420 raises the scroll bar's minimum to 818,
                        ' pulling the value up with it.
                        f.optFollow10v.PerformClick()
                        Assert.Equal(0, f.hsbPositionSer.Value)
                        Assert.Equal("+10.00", f.lblCutoffLT.Text)
                        Assert.True(f.optFollow420.Enabled)
                        f.optFollow420.PerformClick()
                        Assert.Equal(818, f.hsbPositionSer.Minimum)
                        Assert.Equal(818, f.hsbPositionSer.Value)
                        Assert.Equal("04.00", f.lblCutoffLT.Text)
                        Assert.True(f.optFollow10v.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Stroke_and_lead_refuse_keys_other_than_digits_point_and_backspace()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        ' The arguments are kept so Handled can be read after the event: True
                        ' means the key was refused, False that it was let through.
                        Dim kpeLetter As New KeyPressEventArgs("a"c)
                        Dim kpeDigit As New KeyPressEventArgs("5"c)
                        Harness.Raise(f.txtStroke, "KeyPress", kpeLetter)
                        Harness.Raise(f.txtLead, "KeyPress", kpeDigit)
                        Assert.True(kpeLetter.Handled)
                        Assert.False(kpeDigit.Handled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub A_stroke_typed_as_4_5_is_shown_as_04_500_and_rescales_the_positions()
        Harness.Run(Sub(h)
                        Dim f As fclsFormMain = h.Show()
                        f.hsbOffsetHome.Value = 1000
                        ' The new stroke is expected only after focus leaves the box, so each
                        ' focus change is followed by DoEvents to let the leave handling run.
                        f.txtStroke.Focus()
                        Application.DoEvents()
                        f.txtStroke.Text = "4.5"
                        f.txtLead.Focus()
                        Application.DoEvents()
                        Assert.Equal("04.500", f.txtStroke.Text)
                        ' With the home offset at 1000, its label is recomputed from the new
                        ' stroke, and the stroke box turns yellow as a changed value.
                        Assert.Equal("01.099", f.lblOffsetHome.Text)
                        Assert.Equal(Color.Yellow, f.txtStroke.BackColor)
                    End Sub)
    End Sub

End Class
