Imports System.IO

''' <summary>
''' Checks what a new window shows on start, with CUSTOMER.INI edited or removed.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_shows_the_defaults_and_the_line_and_port_from_CUSTOMER_INI()
        Harness.Run(Sub(h)
                        ' CUSTOMER.INI in the working directory is rewritten to name COM2 and set
                        ' to line type 485 before the window opens. The status bar, menu check and
                        ' port name must all follow the file.
                        File.WriteAllText("CUSTOMER.INI", File.ReadAllText("CUSTOMER.INI").Replace("COM1", "COM2"))
                        h.SetIniLine("485")
                        Dim f As fclsFormMain = h.Show()
                        Assert.Empty(h.Boxes)
                        Assert.Equal("06.000", f.txtStroke.Text)
                        Assert.Equal("0.200", f.txtLead.Text)
                        Assert.Equal("080", f.lblGainProp.Text)
                        Assert.Equal(" Line type: RS485 ", f.StatusBar1.Panels(0).Text)
                        Assert.Equal("  Port setting: COM2  ", f.StatusBar1.Panels(1).Text)
                        Assert.True(f.mnuRS485.Checked)
                        Assert.Equal("COM2", f.srlPort.PortName)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Without_CUSTOMER_INI_the_file_error_is_reported_and_the_window_still_opens()
        Harness.Run(Sub(h)
                        ' With CUSTOMER.INI gone, start must report exactly one File Error. It
                        ' must still open the window with the default stroke.
                        File.Delete("CUSTOMER.INI")
                        Dim f As fclsFormMain = h.Show()
                        Assert.Single(h.Boxes)
                        Assert.StartsWith("File Error: ", h.Boxes(0))
                        Assert.True(f.Visible)
                        Assert.Equal("06.000", f.txtStroke.Text)
                    End Sub)
    End Sub

End Class
