Option Explicit On

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        '
        'btnSendPosExt
        '
        Me.btnSendPosExt.ForeColor = System.Drawing.Color.Black
        Me.btnSendPosExt.Location = New System.Drawing.Point(220, 190)
        Me.btnSendPosExt.Name = "btnSendPosExt"
        Me.btnSendPosExt.Size = New System.Drawing.Size(80, 20)
        Me.btnSendPosExt.TabIndex = 28
        Me.btnSendPosExt.Text = "Download"
        '
        'btnReadPosExt
        '
        Me.btnReadPosExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadPosExt.ForeColor = System.Drawing.Color.Black
        Me.btnReadPosExt.Location = New System.Drawing.Point(93, 190)
        Me.btnReadPosExt.Name = "btnReadPosExt"
        Me.btnReadPosExt.Size = New System.Drawing.Size(80, 20)
        Me.btnReadPosExt.TabIndex = 27
        Me.btnReadPosExt.Text = "Upload"
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(10, 138)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(137, 14)
        Me.Label43.TabIndex = 26
        Me.Label43.Text = "Set extend position (HEX)"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblPositionExt
        '
        Me.lblPositionExt.BackColor = System.Drawing.Color.White
        Me.lblPositionExt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPositionExt.ForeColor = System.Drawing.Color.Black
        Me.lblPositionExt.Location = New System.Drawing.Point(317, 132)
        Me.lblPositionExt.Name = "lblPositionExt"
        Me.lblPositionExt.Size = New System.Drawing.Size(47, 20)
        Me.lblPositionExt.TabIndex = 25
        Me.lblPositionExt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hsbPositionExt
        '
        Me.hsbPositionExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbPositionExt.Location = New System.Drawing.Point(13, 152)
        Me.hsbPositionExt.Maximum = 4104
        Me.hsbPositionExt.Name = "hsbPositionExt"
        Me.hsbPositionExt.Size = New System.Drawing.Size(351, 21)
        Me.hsbPositionExt.TabIndex = 24
        '
        'btnSendPosRet
        '
        Me.btnSendPosRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSendPosRet.ForeColor = System.Drawing.Color.Black
        Me.btnSendPosRet.Location = New System.Drawing.Point(220, 100)
        Me.btnSendPosRet.Name = "btnSendPosRet"
        Me.btnSendPosRet.Size = New System.Drawing.Size(80, 20)
        Me.btnSendPosRet.TabIndex = 23
        Me.btnSendPosRet.Text = "Download"
        '
        'btnReadPosRet
        '
        Me.btnReadPosRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadPosRet.ForeColor = System.Drawing.Color.Black
        Me.btnReadPosRet.Location = New System.Drawing.Point(93, 100)
        Me.btnReadPosRet.Name = "btnReadPosRet"
        Me.btnReadPosRet.Size = New System.Drawing.Size(80, 20)
        Me.btnReadPosRet.TabIndex = 22
        Me.btnReadPosRet.Text = "Upload"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(10, 49)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 13)
        Me.Label45.TabIndex = 21
        Me.Label45.Text = "Set retract position (HEX)"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblPositionRet
        '
        Me.lblPositionRet.BackColor = System.Drawing.Color.White
        Me.lblPositionRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPositionRet.ForeColor = System.Drawing.Color.Black
        Me.lblPositionRet.Location = New System.Drawing.Point(317, 42)
        Me.lblPositionRet.Name = "lblPositionRet"
        Me.lblPositionRet.Size = New System.Drawing.Size(47, 20)
        Me.lblPositionRet.TabIndex = 20
        Me.lblPositionRet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hsbPositionRet
        '
        Me.hsbPositionRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbPositionRet.Location = New System.Drawing.Point(13, 62)
        Me.hsbPositionRet.Maximum = 4104
        Me.hsbPositionRet.Name = "hsbPositionRet"
        Me.hsbPositionRet.Size = New System.Drawing.Size(351, 21)
        Me.hsbPositionRet.TabIndex = 19
        '
        'btnReadLVDTExt
        '
        Me.btnReadLVDTExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadLVDTExt.ForeColor = System.Drawing.Color.Black
        Me.btnReadLVDTExt.Location = New System.Drawing.Point(135, 165)
        Me.btnReadLVDTExt.Name = "btnReadLVDTExt"
        Me.btnReadLVDTExt.Size = New System.Drawing.Size(120, 20)
        Me.btnReadLVDTExt.TabIndex = 10
        Me.btnReadLVDTExt.Text = "Read Extend"
        '
        'btnReadLVDTRet
        '
        Me.btnReadLVDTRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadLVDTRet.ForeColor = System.Drawing.Color.Black
        Me.btnReadLVDTRet.Location = New System.Drawing.Point(135, 76)
        Me.btnReadLVDTRet.Name = "btnReadLVDTRet"
        Me.btnReadLVDTRet.Size = New System.Drawing.Size(120, 20)
        Me.btnReadLVDTRet.TabIndex = 9
        Me.btnReadLVDTRet.Text = "Read Retract"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(47, 129)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(300, 14)
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "Read LVDT input and store as maximum EXTEND position."
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(47, 46)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(307, 14)
        Me.Label41.TabIndex = 7
        Me.Label41.Text = "Read LVDT input and store as maximum RETRACT position."
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gpbHomeMode
        '
        Me.gpbHomeMode.Controls.Add(Me.optUseLVDT)
        Me.gpbHomeMode.Controls.Add(Me.optHomeLVDT)
        Me.gpbHomeMode.Controls.Add(Me.optHomeStallLimit)
        Me.gpbHomeMode.Controls.Add(Me.optHomeStall)
        Me.gpbHomeMode.Controls.Add(Me.optHomeLimit)
        Me.gpbHomeMode.Controls.Add(Me.Label34)
        Me.gpbHomeMode.Controls.Add(Me.lblSpdHome)
        Me.gpbHomeMode.Controls.Add(Me.lblCurrentHome)
        Me.gpbHomeMode.Controls.Add(Me.Label38)
        Me.gpbHomeMode.Controls.Add(Me.hsbSpdHome)
        Me.gpbHomeMode.Controls.Add(Me.hsbCurrentHome)
        Me.gpbHomeMode.ForeColor = System.Drawing.Color.Navy
        Me.gpbHomeMode.Location = New System.Drawing.Point(13, 224)
        Me.gpbHomeMode.Name = "gpbHomeMode"
        Me.gpbHomeMode.Size = New System.Drawing.Size(352, 262)
        Me.gpbHomeMode.TabIndex = 12
        Me.gpbHomeMode.TabStop = False
        Me.gpbHomeMode.Text = "Homing mode"
        '
        'optUseLVDT
        '
        Me.optUseLVDT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optUseLVDT.ForeColor = System.Drawing.Color.Black
        Me.optUseLVDT.Location = New System.Drawing.Point(83, 132)
        Me.optUseLVDT.Name = "optUseLVDT"
        Me.optUseLVDT.Size = New System.Drawing.Size(174, 21)
        Me.optUseLVDT.TabIndex = 15
        Me.optUseLVDT.Text = " Use LVDT for position"
        '
        'optHomeLVDT
        '
        Me.optHomeLVDT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeLVDT.ForeColor = System.Drawing.Color.Black
        Me.optHomeLVDT.Location = New System.Drawing.Point(83, 104)
        Me.optHomeLVDT.Name = "optHomeLVDT"
        Me.optHomeLVDT.Size = New System.Drawing.Size(174, 21)
        Me.optHomeLVDT.TabIndex = 14
        Me.optHomeLVDT.Text = " Home using LVDT feedback"
        '
        'optHomeStallLimit
        '
        Me.optHomeStallLimit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeStallLimit.ForeColor = System.Drawing.Color.Black
        Me.optHomeStallLimit.Location = New System.Drawing.Point(83, 76)
        Me.optHomeStallLimit.Name = "optHomeStallLimit"
        Me.optHomeStallLimit.Size = New System.Drawing.Size(174, 21)
        Me.optHomeStallLimit.TabIndex = 13
        Me.optHomeStallLimit.Text = " Home to stall w/limit switch"
        '
        'optHomeStall
        '
        Me.optHomeStall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeStall.ForeColor = System.Drawing.Color.Black
        Me.optHomeStall.Location = New System.Drawing.Point(83, 49)
        Me.optHomeStall.Name = "optHomeStall"
        Me.optHomeStall.Size = New System.Drawing.Size(174, 20)
        Me.optHomeStall.TabIndex = 12
        Me.optHomeStall.Text = " Home to stall"
        '
        'optHomeLimit
        '
        Me.optHomeLimit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optHomeLimit.ForeColor = System.Drawing.Color.Black
        Me.optHomeLimit.Location = New System.Drawing.Point(83, 21)
        Me.optHomeLimit.Name = "optHomeLimit"
        Me.optHomeLimit.Size = New System.Drawing.Size(174, 21)
        Me.optHomeLimit.TabIndex = 11
        Me.optHomeLimit.Text = " Home to limit switch"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(13, 215)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(126, 14)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "Home speed (in./sec.)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblSpdHome
        '
        Me.lblSpdHome.BackColor = System.Drawing.Color.White
        Me.lblSpdHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdHome.ForeColor = System.Drawing.Color.Black
        Me.lblSpdHome.Location = New System.Drawing.Point(290, 209)
        Me.lblSpdHome.Name = "lblSpdHome"
        Me.lblSpdHome.Size = New System.Drawing.Size(47, 20)
        Me.lblSpdHome.TabIndex = 9
        Me.lblSpdHome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCurrentHome
        '
        Me.lblCurrentHome.BackColor = System.Drawing.Color.White
        Me.lblCurrentHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentHome.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentHome.Location = New System.Drawing.Point(290, 153)
        Me.lblCurrentHome.Name = "lblCurrentHome"
        Me.lblCurrentHome.Size = New System.Drawing.Size(47, 20)
        Me.lblCurrentHome.TabIndex = 8
        Me.lblCurrentHome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(13, 159)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(146, 14)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "Home current (amps.)"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbSpdHome
        '
        Me.hsbSpdHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbSpdHome.Location = New System.Drawing.Point(13, 229)
        Me.hsbSpdHome.Maximum = 2056
        Me.hsbSpdHome.Minimum = 1
        Me.hsbSpdHome.Name = "hsbSpdHome"
        Me.hsbSpdHome.Size = New System.Drawing.Size(324, 21)
        Me.hsbSpdHome.TabIndex = 3
        Me.hsbSpdHome.Value = 1
        '
        'hsbCurrentHome
        '
        Me.hsbCurrentHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbCurrentHome.Location = New System.Drawing.Point(13, 173)
        Me.hsbCurrentHome.Maximum = 2056
        Me.hsbCurrentHome.Name = "hsbCurrentHome"
        Me.hsbCurrentHome.Size = New System.Drawing.Size(324, 21)
        Me.hsbCurrentHome.TabIndex = 2
        '
        'tpgCommand
        '
        Me.tpgCommand.Controls.Add(Me.gpbEmgPosition)
        Me.tpgCommand.Controls.Add(Me.gpbCommandLoss)
        Me.tpgCommand.Controls.Add(Me.gpbValveSeat)
        Me.tpgCommand.Controls.Add(Me.gpbCommandSource)
        Me.tpgCommand.Controls.Add(Me.gpbCommandDir)
        Me.tpgCommand.Location = New System.Drawing.Point(4, 22)
        Me.tpgCommand.Name = "tpgCommand"
        Me.tpgCommand.Size = New System.Drawing.Size(782, 512)
        Me.tpgCommand.TabIndex = 2
        Me.tpgCommand.Text = "Command Setup"
        Me.tpgCommand.UseVisualStyleBackColor = True
        '
        'gpbEmgPosition
        '
        Me.gpbEmgPosition.Controls.Add(Me.lblPositionEmg)
        Me.gpbEmgPosition.Controls.Add(Me.Label63)
        Me.gpbEmgPosition.Controls.Add(Me.hsbPositionEmg)
        Me.gpbEmgPosition.ForeColor = System.Drawing.Color.Navy
        Me.gpbEmgPosition.Location = New System.Drawing.Point(368, 154)
        Me.gpbEmgPosition.Name = "gpbEmgPosition"
        Me.gpbEmgPosition.Size = New System.Drawing.Size(405, 84)
        Me.gpbEmgPosition.TabIndex = 20
        Me.gpbEmgPosition.TabStop = False
        Me.gpbEmgPosition.Text = "Emergency input target position"
        '
        'lblPositionEmg
        '
        Me.lblPositionEmg.BackColor = System.Drawing.Color.White
        Me.lblPositionEmg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPositionEmg.ForeColor = System.Drawing.Color.Black
        Me.lblPositionEmg.Location = New System.Drawing.Point(346, 22)
        Me.lblPositionEmg.Name = "lblPositionEmg"
        Me.lblPositionEmg.Size = New System.Drawing.Size(47, 20)
        Me.lblPositionEmg.TabIndex = 14
        Me.lblPositionEmg.Text = "00.000"
        Me.lblPositionEmg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(16, 28)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(134, 14)
        Me.Label63.TabIndex = 13
        Me.Label63.Text = "Emergency setpoint (in.)"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbPositionEmg
        '
        Me.hsbPositionEmg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbPositionEmg.Location = New System.Drawing.Point(16, 42)
        Me.hsbPositionEmg.Maximum = 32776
        Me.hsbPositionEmg.Minimum = 819
        Me.hsbPositionEmg.Name = "hsbPositionEmg"
        Me.hsbPositionEmg.Size = New System.Drawing.Size(377, 20)
        Me.hsbPositionEmg.TabIndex = 12
        Me.hsbPositionEmg.Value = 819
        '
        'gpbCommandLoss
        '
        Me.gpbCommandLoss.Controls.Add(Me.optFailDisengage)
        Me.gpbCommandLoss.Controls.Add(Me.optFailHold)
        Me.gpbCommandLoss.Controls.Add(Me.optFailRet)
        Me.gpbCommandLoss.Controls.Add(Me.optFailExt)
        Me.gpbCommandLoss.Controls.Add(Me.lblSpdMoveLOR)
        Me.gpbCommandLoss.Controls.Add(Me.Label62)
        Me.gpbCommandLoss.Controls.Add(Me.hsbSpdMoveLOR)
        Me.gpbCommandLoss.ForeColor = System.Drawing.Color.Navy
        Me.gpbCommandLoss.Location = New System.Drawing.Point(368, 10)
        Me.gpbCommandLoss.Name = "gpbCommandLoss"
        Me.gpbCommandLoss.Size = New System.Drawing.Size(405, 138)
        Me.gpbCommandLoss.TabIndex = 19
        Me.gpbCommandLoss.TabStop = False
        Me.gpbCommandLoss.Text = "Loss of command - Fail position"
        '
        'optFailDisengage
        '
        Me.optFailDisengage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFailDisengage.ForeColor = System.Drawing.Color.Black
        Me.optFailDisengage.Location = New System.Drawing.Point(186, 55)
        Me.optFailDisengage.Name = "optFailDisengage"
        Me.optFailDisengage.Size = New System.Drawing.Size(111, 21)
        Me.optFailDisengage.TabIndex = 19
        Me.optFailDisengage.Text = " Disengage"
        '
        'optFailHold
        '
        Me.optFailHold.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFailHold.ForeColor = System.Drawing.Color.Black
        Me.optFailHold.Location = New System.Drawing.Point(186, 28)
        Me.optFailHold.Name = "optFailHold"
        Me.optFailHold.Size = New System.Drawing.Size(111, 21)
        Me.optFailHold.TabIndex = 18
        Me.optFailHold.Text = " Hold position"
        '
        'optFailRet
        '
        Me.optFailRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFailRet.ForeColor = System.Drawing.Color.Black
        Me.optFailRet.Location = New System.Drawing.Point(55, 55)
        Me.optFailRet.Name = "optFailRet"
        Me.optFailRet.Size = New System.Drawing.Size(107, 21)
        Me.optFailRet.TabIndex = 17
        Me.optFailRet.Text = " Full retract"
        '
        'optFailExt
        '
        Me.optFailExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFailExt.ForeColor = System.Drawing.Color.Black
        Me.optFailExt.Location = New System.Drawing.Point(55, 28)
        Me.optFailExt.Name = "optFailExt"
        Me.optFailExt.Size = New System.Drawing.Size(107, 21)
        Me.optFailExt.TabIndex = 16
        Me.optFailExt.Text = " Full extend"
        '
        'lblSpdMoveLOR
        '
        Me.lblSpdMoveLOR.BackColor = System.Drawing.Color.White
        Me.lblSpdMoveLOR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdMoveLOR.ForeColor = System.Drawing.Color.Black
        Me.lblSpdMoveLOR.Location = New System.Drawing.Point(346, 84)
        Me.lblSpdMoveLOR.Name = "lblSpdMoveLOR"
        Me.lblSpdMoveLOR.Size = New System.Drawing.Size(47, 20)
        Me.lblSpdMoveLOR.TabIndex = 11
        Me.lblSpdMoveLOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(16, 90)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(113, 14)
        Me.Label62.TabIndex = 10
        Me.Label62.Text = "Move speed (in./sec.)"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbSpdMoveLOR
        '
        Me.hsbSpdMoveLOR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbSpdMoveLOR.Location = New System.Drawing.Point(16, 104)
        Me.hsbSpdMoveLOR.Maximum = 2056
        Me.hsbSpdMoveLOR.Minimum = 1
        Me.hsbSpdMoveLOR.Name = "hsbSpdMoveLOR"
        Me.hsbSpdMoveLOR.Size = New System.Drawing.Size(377, 21)
        Me.hsbSpdMoveLOR.TabIndex = 9
        Me.hsbSpdMoveLOR.Value = 1
        '
        'gpbValveSeat
        '
        Me.gpbValveSeat.Controls.Add(Me.lblCurrentSeat)
        Me.gpbValveSeat.Controls.Add(Me.Label59)
        Me.gpbValveSeat.Controls.Add(Me.hsbCurrentSeat)
        Me.gpbValveSeat.Controls.Add(Me.lblCutoffLT)
        Me.gpbValveSeat.Controls.Add(Me.lblIdCutoffLT)
        Me.gpbValveSeat.Controls.Add(Me.hsbCutoffLT)
        Me.gpbValveSeat.Controls.Add(Me.chkTorque)
        Me.gpbValveSeat.Controls.Add(Me.lblCutoffUT)
        Me.gpbValveSeat.Controls.Add(Me.lblIdCutoffUT)
        Me.gpbValveSeat.Controls.Add(Me.hsbCutoffUT)
        Me.gpbValveSeat.ForeColor = System.Drawing.Color.Navy
        Me.gpbValveSeat.Location = New System.Drawing.Point(368, 251)
        Me.gpbValveSeat.Name = "gpbValveSeat"
        Me.gpbValveSeat.Size = New System.Drawing.Size(405, 238)
        Me.gpbValveSeat.TabIndex = 18
        Me.gpbValveSeat.TabStop = False
        Me.gpbValveSeat.Text = "Valve seating"
        '
        'lblCurrentSeat
        '
        Me.lblCurrentSeat.BackColor = System.Drawing.Color.White
        Me.lblCurrentSeat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentSeat.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentSeat.Location = New System.Drawing.Point(346, 190)
        Me.lblCurrentSeat.Name = "lblCurrentSeat"
        Me.lblCurrentSeat.Size = New System.Drawing.Size(47, 20)
        Me.lblCurrentSeat.TabIndex = 18
        Me.lblCurrentSeat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(16, 196)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(173, 14)
        Me.Label59.TabIndex = 17
        Me.Label59.Text = "Seating foldback current (amps.)"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbCurrentSeat
        '
        Me.hsbCurrentSeat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbCurrentSeat.Location = New System.Drawing.Point(16, 210)
        Me.hsbCurrentSeat.Maximum = 2056
        Me.hsbCurrentSeat.Name = "hsbCurrentSeat"
        Me.hsbCurrentSeat.Size = New System.Drawing.Size(377, 21)
        Me.hsbCurrentSeat.TabIndex = 16
        Me.hsbCurrentSeat.Value = 10
        '
        'lblCutoffLT
        '
        Me.lblCutoffLT.BackColor = System.Drawing.Color.White
        Me.lblCutoffLT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCutoffLT.ForeColor = System.Drawing.Color.Black
        Me.lblCutoffLT.Location = New System.Drawing.Point(346, 135)
        Me.lblCutoffLT.Name = "lblCutoffLT"
        Me.lblCutoffLT.Size = New System.Drawing.Size(47, 20)
        Me.lblCutoffLT.TabIndex = 15
        Me.lblCutoffLT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIdCutoffLT
        '
        Me.lblIdCutoffLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdCutoffLT.ForeColor = System.Drawing.Color.Black
        Me.lblIdCutoffLT.Location = New System.Drawing.Point(16, 141)
        Me.lblIdCutoffLT.Name = "lblIdCutoffLT"
        Me.lblIdCutoffLT.Size = New System.Drawing.Size(146, 14)
        Me.lblIdCutoffLT.TabIndex = 14
        Me.lblIdCutoffLT.Text = "Lower travel cutoff (mA)"
        Me.lblIdCutoffLT.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbCutoffLT
        '
        Me.hsbCutoffLT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbCutoffLT.Location = New System.Drawing.Point(16, 155)
        Me.hsbCutoffLT.Maximum = 2056
        Me.hsbCutoffLT.Name = "hsbCutoffLT"
        Me.hsbCutoffLT.Size = New System.Drawing.Size(377, 20)
        Me.hsbCutoffLT.TabIndex = 13
        Me.hsbCutoffLT.Value = 819
        '
        'chkTorque
        '
        Me.chkTorque.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkTorque.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTorque.ForeColor = System.Drawing.Color.Black
        Me.chkTorque.Location = New System.Drawing.Point(78, 41)
        Me.chkTorque.Name = "chkTorque"
        Me.chkTorque.Size = New System.Drawing.Size(257, 21)
        Me.chkTorque.TabIndex = 12
        Me.chkTorque.Text = " Use torque mode if travel cutoffs are exceeded"
        '
        'lblCutoffUT
        '
        Me.lblCutoffUT.BackColor = System.Drawing.Color.White
        Me.lblCutoffUT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCutoffUT.ForeColor = System.Drawing.Color.Black
        Me.lblCutoffUT.Location = New System.Drawing.Point(346, 79)
        Me.lblCutoffUT.Name = "lblCutoffUT"
        Me.lblCutoffUT.Size = New System.Drawing.Size(47, 20)
        Me.lblCutoffUT.TabIndex = 11
        Me.lblCutoffUT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIdCutoffUT
        '
        Me.lblIdCutoffUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdCutoffUT.ForeColor = System.Drawing.Color.Black
        Me.lblIdCutoffUT.Location = New System.Drawing.Point(16, 85)
        Me.lblIdCutoffUT.Name = "lblIdCutoffUT"
        Me.lblIdCutoffUT.Size = New System.Drawing.Size(153, 14)
        Me.lblIdCutoffUT.TabIndex = 10
        Me.lblIdCutoffUT.Text = "Upper travel cutoff (mA)"
        Me.lblIdCutoffUT.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbCutoffUT
        '
        Me.hsbCutoffUT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbCutoffUT.Location = New System.Drawing.Point(16, 99)
        Me.hsbCutoffUT.Maximum = 4105
        Me.hsbCutoffUT.Minimum = 2048
        Me.hsbCutoffUT.Name = "hsbCutoffUT"
        Me.hsbCutoffUT.Size = New System.Drawing.Size(377, 21)
        Me.hsbCutoffUT.TabIndex = 9
        Me.hsbCutoffUT.Value = 2048
        '
        'gpbCommandSource
        '
        Me.gpbCommandSource.Controls.Add(Me.Label51)
        Me.gpbCommandSource.Controls.Add(Me.optFollow10v)
        Me.gpbCommandSource.Controls.Add(Me.optFollow420)
        Me.gpbCommandSource.Controls.Add(Me.btnSendRefSource)
        Me.gpbCommandSource.Controls.Add(Me.btnReadRefSource)
        Me.gpbCommandSource.Controls.Add(Me.lblPositionSer)
        Me.gpbCommandSource.Controls.Add(Me.Label53)
        Me.gpbCommandSource.Controls.Add(Me.hsbPositionSer)
        Me.gpbCommandSource.ForeColor = System.Drawing.Color.Navy
        Me.gpbCommandSource.Location = New System.Drawing.Point(9, 154)
        Me.gpbCommandSource.Name = "gpbCommandSource"
        Me.gpbCommandSource.Size = New System.Drawing.Size(353, 335)
        Me.gpbCommandSource.TabIndex = 17
        Me.gpbCommandSource.TabStop = False
        Me.gpbCommandSource.Text = "Command source"
        '
        'Label51
        '
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Location = New System.Drawing.Point(16, 139)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(293, 20)
        Me.Label51.TabIndex = 18
        Me.Label51.Text = "_________ Direct serial command position __________"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optFollow10v
        '
        Me.optFollow10v.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFollow10v.ForeColor = System.Drawing.Color.Black
        Me.optFollow10v.Location = New System.Drawing.Point(76, 83)
        Me.optFollow10v.Name = "optFollow10v"
        Me.optFollow10v.Size = New System.Drawing.Size(191, 21)
        Me.optFollow10v.TabIndex = 17
        Me.optFollow10v.Text = " Follow external +10v to -10v"
        '
        'optFollow420
        '
        Me.optFollow420.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optFollow420.ForeColor = System.Drawing.Color.Black
        Me.optFollow420.Location = New System.Drawing.Point(76, 35)
        Me.optFollow420.Name = "optFollow420"
        Me.optFollow420.Size = New System.Drawing.Size(167, 20)
        Me.optFollow420.TabIndex = 16
        Me.optFollow420.Text = " Follow external 4-20 ma"
        '
        'btnSendRefSource
        '
        Me.btnSendRefSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSendRefSource.ForeColor = System.Drawing.Color.Black
        Me.btnSendRefSource.Location = New System.Drawing.Point(214, 275)
        Me.btnSendRefSource.Name = "btnSendRefSource"
        Me.btnSendRefSource.Size = New System.Drawing.Size(87, 19)
        Me.btnSendRefSource.TabIndex = 15
        Me.btnSendRefSource.Text = "Download"
        '
        'btnReadRefSource
        '
        Me.btnReadRefSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadRefSource.ForeColor = System.Drawing.Color.Black
        Me.btnReadRefSource.Location = New System.Drawing.Point(70, 275)
        Me.btnReadRefSource.Name = "btnReadRefSource"
        Me.btnReadRefSource.Size = New System.Drawing.Size(87, 19)
        Me.btnReadRefSource.TabIndex = 14
        Me.btnReadRefSource.Text = "Upload"
        '
        'lblPositionSer
        '
        Me.lblPositionSer.BackColor = System.Drawing.Color.White
        Me.lblPositionSer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPositionSer.ForeColor = System.Drawing.Color.Black
        Me.lblPositionSer.Location = New System.Drawing.Point(292, 215)
        Me.lblPositionSer.Name = "lblPositionSer"
        Me.lblPositionSer.Size = New System.Drawing.Size(47, 20)
        Me.lblPositionSer.TabIndex = 11
        Me.lblPositionSer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(19, 221)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(113, 14)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "Serial position (in.)"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbPositionSer
        '
        Me.hsbPositionSer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbPositionSer.Location = New System.Drawing.Point(19, 235)
        Me.hsbPositionSer.Maximum = 4104
        Me.hsbPositionSer.Minimum = 818
        Me.hsbPositionSer.Name = "hsbPositionSer"
        Me.hsbPositionSer.Size = New System.Drawing.Size(320, 21)
        Me.hsbPositionSer.TabIndex = 9
        Me.hsbPositionSer.Value = 818
        '
        'gpbCommandDir
        '
        Me.gpbCommandDir.Controls.Add(Me.opt4maExt)
        Me.gpbCommandDir.Controls.Add(Me.opt4maRet)
        Me.gpbCommandDir.ForeColor = System.Drawing.Color.Navy
        Me.gpbCommandDir.Location = New System.Drawing.Point(9, 10)
        Me.gpbCommandDir.Name = "gpbCommandDir"
        Me.gpbCommandDir.Size = New System.Drawing.Size(353, 138)
        Me.gpbCommandDir.TabIndex = 16
        Me.gpbCommandDir.TabStop = False
        Me.gpbCommandDir.Text = "Command direction"
        '
        'opt4maExt
        '
        Me.opt4maExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.opt4maExt.ForeColor = System.Drawing.Color.Black
        Me.opt4maExt.Location = New System.Drawing.Point(82, 69)
        Me.opt4maExt.Name = "opt4maExt"
        Me.opt4maExt.Size = New System.Drawing.Size(161, 21)
        Me.opt4maExt.TabIndex = 14
        Me.opt4maExt.Text = " 4 mA extend/20 mA retract"
        '
        'opt4maRet
        '
        Me.opt4maRet.BackColor = System.Drawing.Color.Silver
        Me.opt4maRet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.opt4maRet.ForeColor = System.Drawing.Color.Black
        Me.opt4maRet.Location = New System.Drawing.Point(83, 28)
        Me.opt4maRet.Name = "opt4maRet"
        Me.opt4maRet.Size = New System.Drawing.Size(160, 21)
        Me.opt4maRet.TabIndex = 13
        Me.opt4maRet.Text = " 4 mA retract/20 mA extend"
        Me.opt4maRet.UseVisualStyleBackColor = False
        '
        'tpgFault
        '
        Me.tpgFault.Controls.Add(Me.gpbFaultOc)
        Me.tpgFault.Controls.Add(Me.gpbFollowError)
        Me.tpgFault.Controls.Add(Me.gpbFaultAssign)
        Me.tpgFault.Location = New System.Drawing.Point(4, 22)
        Me.tpgFault.Name = "tpgFault"
        Me.tpgFault.Size = New System.Drawing.Size(782, 512)
        Me.tpgFault.TabIndex = 4
        Me.tpgFault.Text = "Fault Setup"
        Me.tpgFault.UseVisualStyleBackColor = True
        '
        'gpbFaultOc
        '
        Me.gpbFaultOc.Controls.Add(Me.lstFaultOc)
        Me.gpbFaultOc.Controls.Add(Me.btnResetFaultOc)
        Me.gpbFaultOc.Controls.Add(Me.Label9)
        Me.gpbFaultOc.Controls.Add(Me.lblTime)
        Me.gpbFaultOc.Controls.Add(Me.lblDate)
        Me.gpbFaultOc.Controls.Add(Me.btnReadFaultOc)
        Me.gpbFaultOc.ForeColor = System.Drawing.Color.Navy
        Me.gpbFaultOc.Location = New System.Drawing.Point(344, 168)
        Me.gpbFaultOc.Name = "gpbFaultOc"
        Me.gpbFaultOc.Size = New System.Drawing.Size(428, 319)
        Me.gpbFaultOc.TabIndex = 21
        Me.gpbFaultOc.TabStop = False
        Me.gpbFaultOc.Text = "Fault Occurence"
        '
        'lstFaultOc
        '
        Me.lstFaultOc.Font = New System.Drawing.Font("Courier New", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFaultOc.Items.AddRange(New Object() {"Motor Thermal", "LVDT signal loss", "Over current", "Bus overvoltage", "Bus undervoltage", "Heatsink overtemperature", "Command loss", "Following error", "Overload"})
        Me.lstFaultOc.Location = New System.Drawing.Point(16, 153)
        Me.lstFaultOc.Name = "lstFaultOc"
        Me.lstFaultOc.Size = New System.Drawing.Size(389, 160)
        Me.lstFaultOc.TabIndex = 20
        '
        'btnResetFaultOc
        '
        Me.btnResetFaultOc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnResetFaultOc.ForeColor = System.Drawing.Color.Black
        Me.btnResetFaultOc.Location = New System.Drawing.Point(187, 124)
        Me.btnResetFaultOc.Name = "btnResetFaultOc"
        Me.btnResetFaultOc.Size = New System.Drawing.Size(59, 20)
        Me.btnResetFaultOc.TabIndex = 19
        Me.btnResetFaultOc.Text = "Reset"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(158, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 14)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Last fault count reset :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Location = New System.Drawing.Point(16, 104)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(389, 20)
        Me.lblTime.TabIndex = 2
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.ForeColor = System.Drawing.Color.Black
        Me.lblDate.Location = New System.Drawing.Point(16, 83)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(389, 20)
        Me.lblDate.TabIndex = 1
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReadFaultOc
        '
        Me.btnReadFaultOc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReadFaultOc.ForeColor = System.Drawing.Color.Black
        Me.btnReadFaultOc.Location = New System.Drawing.Point(140, 22)
        Me.btnReadFaultOc.Name = "btnReadFaultOc"
        Me.btnReadFaultOc.Size = New System.Drawing.Size(150, 27)
        Me.btnReadFaultOc.TabIndex = 0
        Me.btnReadFaultOc.Text = "Read fault occurence"
        '
        'gpbFollowError
        '
        Me.gpbFollowError.Controls.Add(Me.lblFaultDelay)
        Me.gpbFollowError.Controls.Add(Me.Label75)
        Me.gpbFollowError.Controls.Add(Me.hsbFaultDelay)
        Me.gpbFollowError.Controls.Add(Me.lblFollowError)
        Me.gpbFollowError.Controls.Add(Me.Label77)
        Me.gpbFollowError.Controls.Add(Me.hsbFollowError)
        Me.gpbFollowError.ForeColor = System.Drawing.Color.Navy
        Me.gpbFollowError.Location = New System.Drawing.Point(344, 10)
        Me.gpbFollowError.Name = "gpbFollowError"
        Me.gpbFollowError.Size = New System.Drawing.Size(428, 152)
        Me.gpbFollowError.TabIndex = 20
        Me.gpbFollowError.TabStop = False
        Me.gpbFollowError.Text = "Following error"
        '
        'lblFaultDelay
        '
        Me.lblFaultDelay.BackColor = System.Drawing.Color.White
        Me.lblFaultDelay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFaultDelay.ForeColor = System.Drawing.Color.Black
        Me.lblFaultDelay.Location = New System.Drawing.Point(358, 91)
        Me.lblFaultDelay.Name = "lblFaultDelay"
        Me.lblFaultDelay.Size = New System.Drawing.Size(47, 20)
        Me.lblFaultDelay.TabIndex = 18
        Me.lblFaultDelay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(16, 97)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(173, 14)
        Me.Label75.TabIndex = 17
        Me.Label75.Text = "Delay before fault (sec.)"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbFaultDelay
        '
        Me.hsbFaultDelay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbFaultDelay.Location = New System.Drawing.Point(16, 111)
        Me.hsbFaultDelay.Maximum = 2056
        Me.hsbFaultDelay.Name = "hsbFaultDelay"
        Me.hsbFaultDelay.Size = New System.Drawing.Size(389, 21)
        Me.hsbFaultDelay.TabIndex = 16
        '
        'lblFollowError
        '
        Me.lblFollowError.BackColor = System.Drawing.Color.White
        Me.lblFollowError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFollowError.ForeColor = System.Drawing.Color.Black
        Me.lblFollowError.Location = New System.Drawing.Point(358, 28)
        Me.lblFollowError.Name = "lblFollowError"
        Me.lblFollowError.Size = New System.Drawing.Size(47, 20)
        Me.lblFollowError.TabIndex = 15
        Me.lblFollowError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(16, 35)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(146, 14)
        Me.Label77.TabIndex = 14
        Me.Label77.Text = "Following error (%)"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'hsbFollowError
        '
        Me.hsbFollowError.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hsbFollowError.Location = New System.Drawing.Point(16, 49)
        Me.hsbFollowError.Maximum = 4104
        Me.hsbFollowError.Name = "hsbFollowError"
        Me.hsbFollowError.Size = New System.Drawing.Size(389, 20)
        Me.hsbFollowError.TabIndex = 13
        '
        'gpbFaultAssign
        '
        Me.gpbFaultAssign.Controls.Add(Me.Label70)
        Me.gpbFaultAssign.Controls.Add(Me.Label69)
        Me.gpbFaultAssign.Controls.Add(Me.Label68)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput83)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput82)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput73)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput72)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput63)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput62)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput53)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput52)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput43)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput42)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput33)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput32)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput23)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput22)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput13)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput12)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput81)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput71)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput61)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput51)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput41)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput31)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput21)
        Me.gpbFaultAssign.Controls.Add(Me.chkFltOutput11)
        Me.gpbFaultAssign.ForeColor = System.Drawing.Color.Navy
        Me.gpbFaultAssign.Location = New System.Drawing.Point(10, 10)
        Me.gpbFaultAssign.Name = "gpbFaultAssign"
        Me.gpbFaultAssign.Size = New System.Drawing.Size(328, 319)
        Me.gpbFaultAssign.TabIndex = 19
        Me.gpbFaultAssign.TabStop = False
        Me.gpbFaultAssign.Text = "Fault output assignment"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(249, 28)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(58, 14)
        Me.Label70.TabIndex = 38
        Me.Label70.Text = "TB1-9"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Location = New System.Drawing.Point(193, 28)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(50, 14)
        Me.Label69.TabIndex = 37
        Me.Label69.Text = "TB1-10"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(127, 28)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(60, 14)
        Me.Label68.TabIndex = 36
        Me.Label68.Text = "Fault"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFltOutput83
        '
        Me.chkFltOutput83.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput83.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput83.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput83.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput83.Location = New System.Drawing.Point(270, 281)
        Me.chkFltOutput83.Name = "chkFltOutput83"
        Me.chkFltOutput83.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput83.TabIndex = 35
        '
        'chkFltOutput82
        '
        Me.chkFltOutput82.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput82.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput82.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput82.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput82.Location = New System.Drawing.Point(213, 281)
        Me.chkFltOutput82.Name = "chkFltOutput82"
        Me.chkFltOutput82.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput82.TabIndex = 34
        '
        'chkFltOutput73
        '
        Me.chkFltOutput73.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput73.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput73.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput73.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput73.Location = New System.Drawing.Point(270, 250)
        Me.chkFltOutput73.Name = "chkFltOutput73"
        Me.chkFltOutput73.Size = New System.Drawing.Size(17, 20)
        Me.chkFltOutput73.TabIndex = 33
        '
        'chkFltOutput72
        '
        Me.chkFltOutput72.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput72.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput72.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput72.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput72.Location = New System.Drawing.Point(213, 250)
        Me.chkFltOutput72.Name = "chkFltOutput72"
        Me.chkFltOutput72.Size = New System.Drawing.Size(17, 20)
        Me.chkFltOutput72.TabIndex = 32
        '
        'chkFltOutput63
        '
        Me.chkFltOutput63.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput63.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput63.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput63.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput63.Location = New System.Drawing.Point(270, 215)
        Me.chkFltOutput63.Name = "chkFltOutput63"
        Me.chkFltOutput63.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput63.TabIndex = 31
        '
        'chkFltOutput62
        '
        Me.chkFltOutput62.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput62.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput62.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput62.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput62.Location = New System.Drawing.Point(213, 215)
        Me.chkFltOutput62.Name = "chkFltOutput62"
        Me.chkFltOutput62.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput62.TabIndex = 30
        '
        'chkFltOutput53
        '
        Me.chkFltOutput53.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput53.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput53.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput53.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput53.Location = New System.Drawing.Point(270, 180)
        Me.chkFltOutput53.Name = "chkFltOutput53"
        Me.chkFltOutput53.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput53.TabIndex = 29
        '
        'chkFltOutput52
        '
        Me.chkFltOutput52.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput52.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput52.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput52.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput52.Location = New System.Drawing.Point(213, 180)
        Me.chkFltOutput52.Name = "chkFltOutput52"
        Me.chkFltOutput52.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput52.TabIndex = 28
        '
        'chkFltOutput43
        '
        Me.chkFltOutput43.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput43.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput43.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput43.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput43.Location = New System.Drawing.Point(270, 149)
        Me.chkFltOutput43.Name = "chkFltOutput43"
        Me.chkFltOutput43.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput43.TabIndex = 27
        '
        'chkFltOutput42
        '
        Me.chkFltOutput42.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput42.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput42.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput42.Location = New System.Drawing.Point(213, 149)
        Me.chkFltOutput42.Name = "chkFltOutput42"
        Me.chkFltOutput42.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput42.TabIndex = 26
    End Sub

#End Region

End Class
