Option Explicit On

Imports System
Imports System.Math
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class fclsFormMain

    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsFormMain))

        '
        'lblPeakMinus
        '
        Me.lblPeakMinus.Size = New System.Drawing.Size(74, 21)
        Me.lblPeakMinus.TabIndex = 17
        Me.lblPeakMinus.Text = "-00.00"
        Me.lblPeakMinus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCurrentMon
        '
        Me.lblCurrentMon.BackColor = System.Drawing.Color.White
        Me.lblCurrentMon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrentMon.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentMon.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentMon.Location = New System.Drawing.Point(413, 76)
        Me.lblCurrentMon.Name = "lblCurrentMon"
        Me.lblCurrentMon.Size = New System.Drawing.Size(74, 21)
        Me.lblCurrentMon.TabIndex = 16
        Me.lblCurrentMon.Text = "00.00"
        Me.lblCurrentMon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(260, 76)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(147, 14)
        Me.Label37.TabIndex = 15
        Me.Label37.Text = "Current ------------ (amps.) :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(7, 83)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(166, 14)
        Me.Label30.TabIndex = 14
        Me.Label30.Text = "< Resolver >"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReadError
        '
        Me.lblReadError.BackColor = System.Drawing.Color.White
        Me.lblReadError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReadError.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadError.ForeColor = System.Drawing.Color.Black
        Me.lblReadError.Location = New System.Drawing.Point(180, 146)
        Me.lblReadError.Name = "lblReadError"
        Me.lblReadError.Size = New System.Drawing.Size(67, 20)
        Me.lblReadError.TabIndex = 13
        Me.lblReadError.Text = "00"
        Me.lblReadError.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(13, 146)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(160, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Read error ----- (occurences) :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAbsPos
        '
        Me.lblAbsPos.BackColor = System.Drawing.Color.White
        Me.lblAbsPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAbsPos.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbsPos.ForeColor = System.Drawing.Color.Black
        Me.lblAbsPos.Location = New System.Drawing.Point(180, 125)
        Me.lblAbsPos.Name = "lblAbsPos"
        Me.lblAbsPos.Size = New System.Drawing.Size(67, 21)
        Me.lblAbsPos.TabIndex = 11
        Me.lblAbsPos.Text = "0000"
        Me.lblAbsPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZeroOS
        '
        Me.lblZeroOS.BackColor = System.Drawing.Color.White
        Me.lblZeroOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZeroOS.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeroOS.ForeColor = System.Drawing.Color.Black
        Me.lblZeroOS.Location = New System.Drawing.Point(180, 104)
        Me.lblZeroOS.Name = "lblZeroOS"
        Me.lblZeroOS.Size = New System.Drawing.Size(67, 21)
        Me.lblZeroOS.TabIndex = 10
        Me.lblZeroOS.Text = "0000"
        Me.lblZeroOS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(7, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(166, 14)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "Absolute position --- (counts) :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(7, 104)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(166, 14)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Zero offset ----------- (counts) :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLVDTPos
        '
        Me.lblLVDTPos.BackColor = System.Drawing.Color.White
        Me.lblLVDTPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLVDTPos.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLVDTPos.ForeColor = System.Drawing.Color.Black
        Me.lblLVDTPos.Location = New System.Drawing.Point(413, 49)
        Me.lblLVDTPos.Name = "lblLVDTPos"
        Me.lblLVDTPos.Size = New System.Drawing.Size(74, 20)
        Me.lblLVDTPos.TabIndex = 7
        Me.lblLVDTPos.Text = "0.00"
        Me.lblLVDTPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActualPos
        '
        Me.lblActualPos.BackColor = System.Drawing.Color.White
        Me.lblActualPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActualPos.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualPos.ForeColor = System.Drawing.Color.Black
        Me.lblActualPos.Location = New System.Drawing.Point(413, 28)
        Me.lblActualPos.Name = "lblActualPos"
        Me.lblActualPos.Size = New System.Drawing.Size(74, 21)
        Me.lblActualPos.TabIndex = 6
        Me.lblActualPos.Text = "00.000"
        Me.lblActualPos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(260, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(147, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "LVDT position ----- (volts) :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(260, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(147, 14)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Actual position ------- (in.) :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFeedbackOut
        '
        Me.lblFeedbackOut.BackColor = System.Drawing.Color.White
        Me.lblFeedbackOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFeedbackOut.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedbackOut.ForeColor = System.Drawing.Color.Black
        Me.lblFeedbackOut.Location = New System.Drawing.Point(180, 49)
        Me.lblFeedbackOut.Name = "lblFeedbackOut"
        Me.lblFeedbackOut.Size = New System.Drawing.Size(67, 20)
        Me.lblFeedbackOut.TabIndex = 3
        Me.lblFeedbackOut.Text = "00.00"
        Me.lblFeedbackOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCommandPos
        '
        Me.lblCommandPos.BackColor = System.Drawing.Color.White
        Me.lblCommandPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCommandPos.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandPos.ForeColor = System.Drawing.Color.Black
        Me.lblCommandPos.Location = New System.Drawing.Point(180, 28)
        Me.lblCommandPos.Name = "lblCommandPos"
        Me.lblCommandPos.Size = New System.Drawing.Size(67, 21)
        Me.lblCommandPos.TabIndex = 2
        Me.lblCommandPos.Text = "00.00"
        Me.lblCommandPos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(13, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Feedback output ------- (mA.) :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 14)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Command position ----- (mA.) :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpgUDLoad
        '
        Me.tpgUDLoad.Controls.Add(Me.gpbVersion)
        Me.tpgUDLoad.Controls.Add(Me.gpbScan)
        Me.tpgUDLoad.Controls.Add(Me.gpbIDNumber)
        Me.tpgUDLoad.Controls.Add(Me.gpbDriveComm)
        Me.tpgUDLoad.Controls.Add(Me.pgbCommStatus)
        Me.tpgUDLoad.Controls.Add(Me.btnClear)
        Me.tpgUDLoad.Controls.Add(Me.Label83)
        Me.tpgUDLoad.Controls.Add(Me.txtComments)
        Me.tpgUDLoad.Controls.Add(Me.lblFileStatus)
        Me.tpgUDLoad.Controls.Add(Me.Label80)
        Me.tpgUDLoad.Controls.Add(Me.lblMainStatus)
        Me.tpgUDLoad.Controls.Add(Me.Label73)
        Me.tpgUDLoad.Location = New System.Drawing.Point(4, 22)
        Me.tpgUDLoad.Name = "tpgUDLoad"
        Me.tpgUDLoad.Size = New System.Drawing.Size(782, 512)
        Me.tpgUDLoad.TabIndex = 3
        Me.tpgUDLoad.Text = "Upload/Download"
        Me.tpgUDLoad.UseVisualStyleBackColor = True
        '
        'gpbVersion
        '
        Me.gpbVersion.Controls.Add(Me.optVersionS)
        Me.gpbVersion.Controls.Add(Me.optVersionR)
        Me.gpbVersion.Controls.Add(Me.lblVersion)
        Me.gpbVersion.Controls.Add(Me.Label82)
        Me.gpbVersion.Enabled = False
        Me.gpbVersion.ForeColor = System.Drawing.Color.Navy
        Me.gpbVersion.Location = New System.Drawing.Point(8, 154)
        Me.gpbVersion.Name = "gpbVersion"
        Me.gpbVersion.Size = New System.Drawing.Size(412, 70)
        Me.gpbVersion.TabIndex = 25
        Me.gpbVersion.TabStop = False
        Me.gpbVersion.Text = "Firmware"
        '
        'optVersionS
        '
        Me.optVersionS.AutoSize = True
        Me.optVersionS.Checked = True
        Me.optVersionS.ForeColor = System.Drawing.Color.Black
        Me.optVersionS.Location = New System.Drawing.Point(67, 42)
        Me.optVersionS.Name = "optVersionS"
        Me.optVersionS.Size = New System.Drawing.Size(91, 17)
        Me.optVersionS.TabIndex = 28
        Me.optVersionS.TabStop = True
        Me.optVersionS.Text = "Version ""S"""
        Me.optVersionS.UseVisualStyleBackColor = True
        '
        'optVersionR
        '
        Me.optVersionR.AutoSize = True
        Me.optVersionR.ForeColor = System.Drawing.Color.Black
        Me.optVersionR.Location = New System.Drawing.Point(67, 14)
        Me.optVersionR.Name = "optVersionR"
        Me.optVersionR.Size = New System.Drawing.Size(92, 17)
        Me.optVersionR.TabIndex = 27
        Me.optVersionR.Text = "Version ""R"""
        Me.optVersionR.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.White
        Me.lblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(237, 35)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(46, 27)
        Me.lblVersion.TabIndex = 26
        Me.lblVersion.Text = "??"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label82
        '
        Me.Label82.ForeColor = System.Drawing.Color.Navy
        Me.Label82.Location = New System.Drawing.Point(200, 7)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(120, 21)
        Me.Label82.TabIndex = 25
        Me.Label82.Text = "Firmware revision"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gpbScan
        '
        Me.gpbScan.Controls.Add(Me.btnScanStop)
        Me.gpbScan.Controls.Add(Me.lblNumFound)
        Me.gpbScan.Controls.Add(Me.Label8)
        Me.gpbScan.Controls.Add(Me.Label85)
        Me.gpbScan.Controls.Add(Me.lstDriveID)
        Me.gpbScan.Controls.Add(Me.btnScanStart)
        Me.gpbScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpbScan.ForeColor = System.Drawing.Color.Navy
        Me.gpbScan.Location = New System.Drawing.Point(438, 258)
        Me.gpbScan.Name = "gpbScan"
        Me.gpbScan.Size = New System.Drawing.Size(337, 228)
        Me.gpbScan.TabIndex = 22
        Me.gpbScan.TabStop = False
        Me.gpbScan.Text = "Scan for all connected drives"
        '
        'btnScanStop
        '
        Me.btnScanStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScanStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanStop.ForeColor = System.Drawing.Color.Black
        Me.btnScanStop.Location = New System.Drawing.Point(189, 156)
        Me.btnScanStop.Name = "btnScanStop"
        Me.btnScanStop.Size = New System.Drawing.Size(80, 20)
        Me.btnScanStop.TabIndex = 17
        Me.btnScanStop.Text = "S&top scan"
        '
        'lblNumFound
        '
        Me.lblNumFound.BackColor = System.Drawing.Color.White
        Me.lblNumFound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumFound.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumFound.ForeColor = System.Drawing.Color.Black
        Me.lblNumFound.Location = New System.Drawing.Point(209, 66)
        Me.lblNumFound.Name = "lblNumFound"
        Me.lblNumFound.Size = New System.Drawing.Size(36, 20)
        Me.lblNumFound.TabIndex = 16
        Me.lblNumFound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(196, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 14)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Number detected :"
        '
        'Label85
        '
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(58, 207)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(187, 14)
        Me.Label85.TabIndex = 14
        Me.Label85.Text = "( Double-Click listed item to select. )"
        '
        'lstDriveID
        '
        Me.lstDriveID.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDriveID.Location = New System.Drawing.Point(65, 44)
        Me.lstDriveID.Name = "lstDriveID"
        Me.lstDriveID.Size = New System.Drawing.Size(94, 160)
        Me.lstDriveID.TabIndex = 2
        '
        'btnScanStart
        '
        Me.btnScanStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScanStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanStart.ForeColor = System.Drawing.Color.Black
        Me.btnScanStart.Location = New System.Drawing.Point(189, 107)
        Me.btnScanStart.Name = "btnScanStart"
        Me.btnScanStart.Size = New System.Drawing.Size(80, 21)
        Me.btnScanStart.TabIndex = 1
        Me.btnScanStart.Text = "Start s&can"
        '
        'gpbIDNumber
        '
        Me.gpbIDNumber.BackColor = System.Drawing.Color.Silver
        Me.gpbIDNumber.Controls.Add(Me.txtIDNumber)
        Me.gpbIDNumber.Controls.Add(Me.btnReadIDNum)
        Me.gpbIDNumber.Controls.Add(Me.btnSendIDNum)
        Me.gpbIDNumber.ForeColor = System.Drawing.Color.Navy
        Me.gpbIDNumber.Location = New System.Drawing.Point(438, 141)
        Me.gpbIDNumber.Name = "gpbIDNumber"
        Me.gpbIDNumber.Size = New System.Drawing.Size(337, 110)
        Me.gpbIDNumber.TabIndex = 19
        Me.gpbIDNumber.TabStop = False
        Me.gpbIDNumber.Text = "Drive ID No."
        '
        'txtIDNumber
        '
        Me.txtIDNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDNumber.Location = New System.Drawing.Point(211, 46)
        Me.txtIDNumber.Name = "txtIDNumber"
        Me.txtIDNumber.Size = New System.Drawing.Size(47, 26)
        Me.txtIDNumber.TabIndex = 3
        Me.txtIDNumber.Text = "99"
        Me.txtIDNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReadIDNum
        '
        Me.btnReadIDNum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadIDNum.ForeColor = System.Drawing.Color.Black
        Me.btnReadIDNum.Location = New System.Drawing.Point(98, 73)
        Me.btnReadIDNum.Name = "btnReadIDNum"
        Me.btnReadIDNum.Size = New System.Drawing.Size(73, 21)
        Me.btnReadIDNum.TabIndex = 1
        Me.btnReadIDNum.Text = "&Read"
        '
        'btnSendIDNum
        '
        Me.btnSendIDNum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSendIDNum.ForeColor = System.Drawing.Color.Black
        Me.btnSendIDNum.Location = New System.Drawing.Point(98, 32)
        Me.btnSendIDNum.Name = "btnSendIDNum"
        Me.btnSendIDNum.Size = New System.Drawing.Size(73, 21)
        Me.btnSendIDNum.TabIndex = 0
        Me.btnSendIDNum.Text = "&Send"
        '
        'gpbDriveComm
        '
        Me.gpbDriveComm.Controls.Add(Me.btnRead)
        Me.gpbDriveComm.Controls.Add(Me.btnSend)
        Me.gpbDriveComm.ForeColor = System.Drawing.Color.Navy
        Me.gpbDriveComm.Location = New System.Drawing.Point(438, 9)
        Me.gpbDriveComm.Name = "gpbDriveComm"
        Me.gpbDriveComm.Size = New System.Drawing.Size(337, 125)
        Me.gpbDriveComm.TabIndex = 18
        Me.gpbDriveComm.TabStop = False
        Me.gpbDriveComm.Text = "Drive communication"
        '
        'btnRead
        '
        Me.btnRead.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRead.ForeColor = System.Drawing.Color.Black
        Me.btnRead.Location = New System.Drawing.Point(102, 76)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(147, 28)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "&Upload from drive"
        '
        'btnSend
        '
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSend.ForeColor = System.Drawing.Color.Black
        Me.btnSend.Location = New System.Drawing.Point(102, 28)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(147, 27)
        Me.btnSend.TabIndex = 0
        Me.btnSend.Text = "&Download to drive"
        '
        'pgbCommStatus
        '
        Me.pgbCommStatus.Location = New System.Drawing.Point(8, 78)
        Me.pgbCommStatus.Maximum = 32
        Me.pgbCommStatus.Name = "pgbCommStatus"
        Me.pgbCommStatus.Size = New System.Drawing.Size(412, 14)
        Me.pgbCommStatus.TabIndex = 17
        '
        'btnClear
        '
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(357, 231)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(63, 20)
        Me.btnClear.TabIndex = 16
        Me.btnClear.Text = "&Clear"
        '
        'Label83
        '
        Me.Label83.ForeColor = System.Drawing.Color.Navy
        Me.Label83.Location = New System.Drawing.Point(5, 238)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(83, 13)
        Me.Label83.TabIndex = 15
        Me.Label83.Text = "Comments :"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(8, 251)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(412, 228)
        Me.txtComments.TabIndex = 14
        '
        'lblFileStatus
        '
        Me.lblFileStatus.BackColor = System.Drawing.Color.Silver
        Me.lblFileStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblFileStatus.Location = New System.Drawing.Point(8, 113)
        Me.lblFileStatus.Name = "lblFileStatus"
        Me.lblFileStatus.Size = New System.Drawing.Size(412, 34)
        Me.lblFileStatus.TabIndex = 11
        '
        'Label80
        '
        Me.Label80.ForeColor = System.Drawing.Color.Navy
        Me.Label80.Location = New System.Drawing.Point(5, 99)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(83, 14)
        Me.Label80.TabIndex = 10
        Me.Label80.Text = "File :"
        '
        'lblMainStatus
        '
        Me.lblMainStatus.BackColor = System.Drawing.Color.White
        Me.lblMainStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMainStatus.ForeColor = System.Drawing.Color.Black
        Me.lblMainStatus.Location = New System.Drawing.Point(8, 23)
        Me.lblMainStatus.Name = "lblMainStatus"
        Me.lblMainStatus.Size = New System.Drawing.Size(412, 55)
        Me.lblMainStatus.TabIndex = 9
        '
        'Label73
        '
        Me.Label73.ForeColor = System.Drawing.Color.Navy
        Me.Label73.Location = New System.Drawing.Point(5, 9)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(83, 14)
        Me.Label73.TabIndex = 8
        Me.Label73.Text = "Status :"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 540)
        Me.StatusBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpPanel0, Me.sbpPanel1, Me.sbpPanel2, Me.sbpPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(790, 24)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 1
        '
        'sbpPanel0
        '
        Me.sbpPanel0.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpPanel0.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPanel0.Name = "sbpPanel0"
        Me.sbpPanel0.Text = " Line setting :"
        Me.sbpPanel0.Width = 81
        '
        'sbpPanel1
        '
        Me.sbpPanel1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPanel1.Name = "sbpPanel1"
        Me.sbpPanel1.Text = " Port setting :"
        Me.sbpPanel1.Width = 80
        '
        'sbpPanel2
        '
        Me.sbpPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPanel2.Name = "sbpPanel2"
        Me.sbpPanel2.Text = " Current Unit ID# 99"
        Me.sbpPanel2.Width = 113
        '
        'sbpPanel3
        '
        Me.sbpPanel3.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpPanel3.Name = "sbpPanel3"
        Me.sbpPanel3.Width = 516
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.DefaultExt = "dat"
        Me.dlgOpenFile.Filter = "Data Files(*.dat)|*.dat"
        Me.dlgOpenFile.InitialDirectory = "c:\exlardata"
        Me.dlgOpenFile.Title = "Load Setup"
        '
        'dlgSaveFile
        '
        Me.dlgSaveFile.CreatePrompt = True
        Me.dlgSaveFile.DefaultExt = "dat"
        Me.dlgSaveFile.FileName = "default1.dat"
        Me.dlgSaveFile.Filter = "(*.dat)|*.dat"
        Me.dlgSaveFile.InitialDirectory = "c:\exlardata"
        Me.dlgSaveFile.RestoreDirectory = True
        Me.dlgSaveFile.Title = "Save Setup"
        '
        'srlPort
        '
        Me.srlPort.BaudRate = 19200
        Me.srlPort.DtrEnable = True
        Me.srlPort.ReadBufferSize = 64
        Me.srlPort.ReceivedBytesThreshold = 256
        Me.srlPort.RtsEnable = True
        Me.srlPort.WriteBufferSize = 64
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuComm, Me.mnuOptions, Me.mnuAbout})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mnuMain.Size = New System.Drawing.Size(790, 24)
        Me.mnuMain.TabIndex = 2
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuSave, Me.ToolStripMenuItem1, Me.mnuPrint, Me.ToolStripMenuItem2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(131, 22)
        Me.mnuOpen.Text = "&Open. . ."
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(131, 22)
        Me.mnuSave.Text = "&Save As. . ."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(128, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(131, 22)
        Me.mnuPrint.Text = "&Print. . ."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(128, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(131, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuComm
        '
        Me.mnuComm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPortSet, Me.mnuLineSet})
        Me.mnuComm.Name = "mnuComm"
        Me.mnuComm.Size = New System.Drawing.Size(91, 20)
        Me.mnuComm.Text = "&Communication"
        '
        'mnuPortSet
        '
        Me.mnuPortSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCom1, Me.mnuCom2, Me.mnuCom3, Me.mnuCom4, Me.mnuCom5})
        Me.mnuPortSet.Name = "mnuPortSet"
        Me.mnuPortSet.Size = New System.Drawing.Size(152, 22)
        Me.mnuPortSet.Text = "&Port setting"
        '
        'mnuCom1
        '
        Me.mnuCom1.Name = "mnuCom1"
        Me.mnuCom1.Size = New System.Drawing.Size(101, 22)
        Me.mnuCom1.Text = "Com&1"
        '
        'mnuCom2
        '
        Me.mnuCom2.Name = "mnuCom2"
        Me.mnuCom2.Size = New System.Drawing.Size(101, 22)
        Me.mnuCom2.Text = "Com&2"
        '
        'mnuCom3
        '
        Me.mnuCom3.Name = "mnuCom3"
        Me.mnuCom3.Size = New System.Drawing.Size(101, 22)
        Me.mnuCom3.Text = "Com&3"
        '
        'mnuCom4
        '
        Me.mnuCom4.Name = "mnuCom4"
        Me.mnuCom4.Size = New System.Drawing.Size(101, 22)
        Me.mnuCom4.Text = "Com&4"
        '
        'mnuCom5
        '
        Me.mnuCom5.Name = "mnuCom5"
        Me.mnuCom5.Size = New System.Drawing.Size(101, 22)
        Me.mnuCom5.Text = "Com&5"
        '
        'mnuLineSet
        '
        Me.mnuLineSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRS232, Me.mnuRS485})
        Me.mnuLineSet.Name = "mnuLineSet"
        Me.mnuLineSet.Size = New System.Drawing.Size(152, 22)
        Me.mnuLineSet.Text = "&Line setting"
        '
        'mnuRS232
        '
        Me.mnuRS232.Name = "mnuRS232"
        Me.mnuRS232.Size = New System.Drawing.Size(105, 22)
        Me.mnuRS232.Text = "RS&232"
        '
        'mnuRS485
        '
        Me.mnuRS485.Name = "mnuRS485"
        Me.mnuRS485.Size = New System.Drawing.Size(105, 22)
        Me.mnuRS485.Text = "RS&485"
        '
        'mnuOptions
        '
        Me.mnuOptions.Checked = True
        Me.mnuOptions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDuplex, Me.mnuHyphen1, Me.mnuDefault, Me.ToolStripMenuItem3, Me.mnuAutoDetect, Me.ToolStripMenuItem4, Me.mnuIDPrompt})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(56, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuDuplex
        '
        Me.mnuDuplex.Name = "mnuDuplex"
        Me.mnuDuplex.Size = New System.Drawing.Size(190, 22)
        Me.mnuDuplex.Text = "&Enable duplex operation"
        '
        'mnuHyphen1
        '
        Me.mnuHyphen1.Name = "mnuHyphen1"
        Me.mnuHyphen1.Size = New System.Drawing.Size(187, 6)
        '
        'mnuDefault
        '
        Me.mnuDefault.Name = "mnuDefault"
        Me.mnuDefault.Size = New System.Drawing.Size(190, 22)
        Me.mnuDefault.Text = "&Restore default values"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(187, 6)
        '
        'mnuAutoDetect
        '
        Me.mnuAutoDetect.Checked = True
        Me.mnuAutoDetect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAutoDetect.Name = "mnuAutoDetect"
        Me.mnuAutoDetect.Size = New System.Drawing.Size(190, 22)
        Me.mnuAutoDetect.Text = "Enable Auto-Detect"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(187, 6)
        '
        'mnuIDPrompt
        '
        Me.mnuIDPrompt.Checked = True
        Me.mnuIDPrompt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuIDPrompt.Name = "mnuIDPrompt"
        Me.mnuIDPrompt.Size = New System.Drawing.Size(190, 22)
        Me.mnuIDPrompt.Text = "Prompt for ID number"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(48, 20)
        Me.mnuAbout.Text = "&About"
        '
        'fclsFormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(790, 564)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 600)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "fclsFormMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Northwind Corporation - PN 890265-010 Positioner"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgTuning.ResumeLayout(False)
        Me.gpbMPoles.ResumeLayout(False)
        CType(Me.nudMPoles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbDrivetune.ResumeLayout(False)
        Me.gpbPwrOnDelay.ResumeLayout(False)
        Me.gpbActuatorSU.ResumeLayout(False)
        Me.gpbValveSpec.ResumeLayout(False)
        Me.gpbValveSpec.PerformLayout()
        Me.tpgHoming.ResumeLayout(False)
        Me.gpbHomeOffset.ResumeLayout(False)
        Me.gpbHomeDir.ResumeLayout(False)
        Me.gpbLVDTSU.ResumeLayout(False)
        Me.gpbSetReadPos.ResumeLayout(False)
        Me.gpbHomeMode.ResumeLayout(False)
        Me.tpgCommand.ResumeLayout(False)
        Me.gpbEmgPosition.ResumeLayout(False)
        Me.gpbCommandLoss.ResumeLayout(False)
        Me.gpbValveSeat.ResumeLayout(False)
        Me.gpbCommandSource.ResumeLayout(False)
        Me.gpbCommandDir.ResumeLayout(False)
        Me.tpgFault.ResumeLayout(False)
        Me.gpbFaultOc.ResumeLayout(False)
        Me.gpbFollowError.ResumeLayout(False)
        Me.gpbFaultAssign.ResumeLayout(False)
        Me.tpgMonDrive.ResumeLayout(False)
        Me.gpbMonStatus.ResumeLayout(False)
        Me.tpgUDLoad.ResumeLayout(False)
        Me.tpgUDLoad.PerformLayout()
        Me.gpbVersion.ResumeLayout(False)
        Me.gpbVersion.PerformLayout()
        Me.gpbScan.ResumeLayout(False)
        Me.gpbIDNumber.ResumeLayout(False)
        Me.gpbIDNumber.PerformLayout()
        Me.gpbDriveComm.ResumeLayout(False)
        CType(Me.sbpPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

End Class
