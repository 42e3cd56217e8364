Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()

        Me.chkFltOutput33.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput33.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput33.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput33.Location = New System.Drawing.Point(270, 118)
        Me.chkFltOutput33.Name = "chkFltOutput33"
        Me.chkFltOutput33.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput33.TabIndex = 25
        '
        'chkFltOutput32
        '
        Me.chkFltOutput32.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput32.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput32.Location = New System.Drawing.Point(213, 118)
        Me.chkFltOutput32.Name = "chkFltOutput32"
        Me.chkFltOutput32.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput32.TabIndex = 24
        '
        'chkFltOutput23
        '
        Me.chkFltOutput23.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput23.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput23.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput23.Location = New System.Drawing.Point(270, 87)
        Me.chkFltOutput23.Name = "chkFltOutput23"
        Me.chkFltOutput23.Size = New System.Drawing.Size(17, 20)
        Me.chkFltOutput23.TabIndex = 23
        '
        'chkFltOutput22
        '
        Me.chkFltOutput22.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput22.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput22.Location = New System.Drawing.Point(213, 87)
        Me.chkFltOutput22.Name = "chkFltOutput22"
        Me.chkFltOutput22.Size = New System.Drawing.Size(17, 20)
        Me.chkFltOutput22.TabIndex = 22
        '
        'chkFltOutput13
        '
        Me.chkFltOutput13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput13.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput13.Location = New System.Drawing.Point(270, 55)
        Me.chkFltOutput13.Name = "chkFltOutput13"
        Me.chkFltOutput13.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput13.TabIndex = 21
        '
        'chkFltOutput12
        '
        Me.chkFltOutput12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput12.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput12.Location = New System.Drawing.Point(213, 55)
        Me.chkFltOutput12.Name = "chkFltOutput12"
        Me.chkFltOutput12.Size = New System.Drawing.Size(17, 21)
        Me.chkFltOutput12.TabIndex = 20
        '
        'chkFltOutput81
        '
        Me.chkFltOutput81.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput81.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput81.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput81.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput81.Location = New System.Drawing.Point(13, 281)
        Me.chkFltOutput81.Name = "chkFltOutput81"
        Me.chkFltOutput81.Size = New System.Drawing.Size(154, 21)
        Me.chkFltOutput81.TabIndex = 19
        Me.chkFltOutput81.Text = "Loss of reference"
        '
        'chkFltOutput71
        '
        Me.chkFltOutput71.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput71.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput71.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput71.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput71.Location = New System.Drawing.Point(13, 250)
        Me.chkFltOutput71.Name = "chkFltOutput71"
        Me.chkFltOutput71.Size = New System.Drawing.Size(154, 20)
        Me.chkFltOutput71.TabIndex = 18
        Me.chkFltOutput71.Text = "Loss of LVDT feedback"
        '
        'chkFltOutput61
        '
        Me.chkFltOutput61.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput61.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput61.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput61.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput61.Location = New System.Drawing.Point(13, 211)
        Me.chkFltOutput61.Name = "chkFltOutput61"
        Me.chkFltOutput61.Size = New System.Drawing.Size(154, 28)
        Me.chkFltOutput61.TabIndex = 17
        Me.chkFltOutput61.Text = "Drive heatsink over-temperature"
        '
        'chkFltOutput51
        '
        Me.chkFltOutput51.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput51.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput51.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput51.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput51.Location = New System.Drawing.Point(13, 180)
        Me.chkFltOutput51.Name = "chkFltOutput51"
        Me.chkFltOutput51.Size = New System.Drawing.Size(154, 21)
        Me.chkFltOutput51.TabIndex = 16
        Me.chkFltOutput51.Text = "Following error"
        '
        'chkFltOutput41
        '
        Me.chkFltOutput41.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput41.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput41.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput41.Location = New System.Drawing.Point(13, 149)
        Me.chkFltOutput41.Name = "chkFltOutput41"
        Me.chkFltOutput41.Size = New System.Drawing.Size(154, 21)
        Me.chkFltOutput41.TabIndex = 15
        Me.chkFltOutput41.Text = "Lower travel cutoff"
        '
        'chkFltOutput31
        '
        Me.chkFltOutput31.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput31.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput31.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput31.Location = New System.Drawing.Point(13, 118)
        Me.chkFltOutput31.Name = "chkFltOutput31"
        Me.chkFltOutput31.Size = New System.Drawing.Size(154, 21)
        Me.chkFltOutput31.TabIndex = 14
        Me.chkFltOutput31.Text = "Upper travel cutoff"
        '
        'chkFltOutput21
        '
        Me.chkFltOutput21.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput21.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput21.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput21.Location = New System.Drawing.Point(13, 87)
        Me.chkFltOutput21.Name = "chkFltOutput21"
        Me.chkFltOutput21.Size = New System.Drawing.Size(154, 20)
        Me.chkFltOutput21.TabIndex = 13
        Me.chkFltOutput21.Text = "Watchdog timer"
        '
        'chkFltOutput11
        '
        Me.chkFltOutput11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFltOutput11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFltOutput11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFltOutput11.ForeColor = System.Drawing.Color.Black
        Me.chkFltOutput11.Location = New System.Drawing.Point(13, 55)
        Me.chkFltOutput11.Name = "chkFltOutput11"
        Me.chkFltOutput11.Size = New System.Drawing.Size(154, 21)
        Me.chkFltOutput11.TabIndex = 12
        Me.chkFltOutput11.Text = "Overload - after 1 sec."
        '
        'tpgMonDrive
        '
        Me.tpgMonDrive.BackColor = System.Drawing.Color.Silver
        Me.tpgMonDrive.Controls.Add(Me.lblLiteStop)
        Me.tpgMonDrive.Controls.Add(Me.lblLiteMon)
        Me.tpgMonDrive.Controls.Add(Me.Label124)
        Me.tpgMonDrive.Controls.Add(Me.lblCRC)
        Me.tpgMonDrive.Controls.Add(Me.Label122)
        Me.tpgMonDrive.Controls.Add(Me.lblNumBytes)
        Me.tpgMonDrive.Controls.Add(Me.Label120)
        Me.tpgMonDrive.Controls.Add(Me.lblFCode)
        Me.tpgMonDrive.Controls.Add(Me.Label119)
        Me.tpgMonDrive.Controls.Add(Me.lblIDNum)
        Me.tpgMonDrive.Controls.Add(Me.Label117)
        Me.tpgMonDrive.Controls.Add(Me.lblMonData)
        Me.tpgMonDrive.Controls.Add(Me.btnMonStop)
        Me.tpgMonDrive.Controls.Add(Me.btnMonStart)
        Me.tpgMonDrive.Controls.Add(Me.Label115)
        Me.tpgMonDrive.Controls.Add(Me.Label114)
        Me.tpgMonDrive.Controls.Add(Me.Label113)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput15)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput14)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput13)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput12)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput11)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput10)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput9)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput8)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput7)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput6)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput5)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput4)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput3)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput2)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput1)
        Me.tpgMonDrive.Controls.Add(Me.lblOutput0)
        Me.tpgMonDrive.Controls.Add(Me.lblInput15)
        Me.tpgMonDrive.Controls.Add(Me.lblInput14)
        Me.tpgMonDrive.Controls.Add(Me.lblInput13)
        Me.tpgMonDrive.Controls.Add(Me.lblInput12)
        Me.tpgMonDrive.Controls.Add(Me.lblInput11)
        Me.tpgMonDrive.Controls.Add(Me.lblInput10)
        Me.tpgMonDrive.Controls.Add(Me.lblInput9)
        Me.tpgMonDrive.Controls.Add(Me.lblInput8)
        Me.tpgMonDrive.Controls.Add(Me.lblInput7)
        Me.tpgMonDrive.Controls.Add(Me.lblInput6)
        Me.tpgMonDrive.Controls.Add(Me.lblInput5)
        Me.tpgMonDrive.Controls.Add(Me.lblInput4)
        Me.tpgMonDrive.Controls.Add(Me.lblInput3)
        Me.tpgMonDrive.Controls.Add(Me.lblInput2)
        Me.tpgMonDrive.Controls.Add(Me.lblInput1)
        Me.tpgMonDrive.Controls.Add(Me.lblInput0)
        Me.tpgMonDrive.Controls.Add(Me.lblFault15)
        Me.tpgMonDrive.Controls.Add(Me.lblFault14)
        Me.tpgMonDrive.Controls.Add(Me.lblFault13)
        Me.tpgMonDrive.Controls.Add(Me.lblFault12)
        Me.tpgMonDrive.Controls.Add(Me.lblFault11)
        Me.tpgMonDrive.Controls.Add(Me.lblFault10)
        Me.tpgMonDrive.Controls.Add(Me.lblFault9)
        Me.tpgMonDrive.Controls.Add(Me.lblFault8)
        Me.tpgMonDrive.Controls.Add(Me.lblFault7)
        Me.tpgMonDrive.Controls.Add(Me.lblFault6)
        Me.tpgMonDrive.Controls.Add(Me.lblFault5)
        Me.tpgMonDrive.Controls.Add(Me.lblFault4)
        Me.tpgMonDrive.Controls.Add(Me.lblFault3)
        Me.tpgMonDrive.Controls.Add(Me.lblFault2)
        Me.tpgMonDrive.Controls.Add(Me.lblFault1)
        Me.tpgMonDrive.Controls.Add(Me.lblFault0)
        Me.tpgMonDrive.Controls.Add(Me.gpbMonStatus)
        Me.tpgMonDrive.Location = New System.Drawing.Point(4, 22)
        Me.tpgMonDrive.Name = "tpgMonDrive"
        Me.tpgMonDrive.Size = New System.Drawing.Size(782, 512)
        Me.tpgMonDrive.TabIndex = 5
        Me.tpgMonDrive.Text = "Drive Monitor"
        Me.tpgMonDrive.UseVisualStyleBackColor = True
        '
        'lblLiteStop
        '
        Me.lblLiteStop.BackColor = System.Drawing.Color.Red
        Me.lblLiteStop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLiteStop.Font = New System.Drawing.Font("Courier New", 22.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiteStop.ForeColor = System.Drawing.Color.Black
        Me.lblLiteStop.Location = New System.Drawing.Point(614, 106)
        Me.lblLiteStop.Name = "lblLiteStop"
        Me.lblLiteStop.Size = New System.Drawing.Size(14, 21)
        Me.lblLiteStop.TabIndex = 77
        Me.lblLiteStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLiteMon
        '
        Me.lblLiteMon.BackColor = System.Drawing.Color.Black
        Me.lblLiteMon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLiteMon.Font = New System.Drawing.Font("Courier New", 22.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiteMon.ForeColor = System.Drawing.Color.Black
        Me.lblLiteMon.Location = New System.Drawing.Point(614, 44)
        Me.lblLiteMon.Name = "lblLiteMon"
        Me.lblLiteMon.Size = New System.Drawing.Size(14, 20)
        Me.lblLiteMon.TabIndex = 76
        Me.lblLiteMon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label124
        '
        Me.Label124.ForeColor = System.Drawing.Color.Navy
        Me.Label124.Location = New System.Drawing.Point(656, 448)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(40, 13)
        Me.Label124.TabIndex = 75
        Me.Label124.Text = "CRC : "
        '
        'lblCRC
        '
        Me.lblCRC.BackColor = System.Drawing.Color.White
        Me.lblCRC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCRC.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCRC.ForeColor = System.Drawing.Color.Black
        Me.lblCRC.Location = New System.Drawing.Point(702, 448)
        Me.lblCRC.Name = "lblCRC"
        Me.lblCRC.Size = New System.Drawing.Size(73, 20)
        Me.lblCRC.TabIndex = 74
        Me.lblCRC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label122
        '
        Me.Label122.ForeColor = System.Drawing.Color.Navy
        Me.Label122.Location = New System.Drawing.Point(452, 448)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(80, 13)
        Me.Label122.TabIndex = 73
        Me.Label122.Text = "No. of bytes :"
        '
        'lblNumBytes
        '
        Me.lblNumBytes.BackColor = System.Drawing.Color.White
        Me.lblNumBytes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumBytes.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumBytes.ForeColor = System.Drawing.Color.Black
        Me.lblNumBytes.Location = New System.Drawing.Point(532, 448)
        Me.lblNumBytes.Name = "lblNumBytes"
        Me.lblNumBytes.Size = New System.Drawing.Size(60, 20)
        Me.lblNumBytes.TabIndex = 72
        Me.lblNumBytes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label120
        '
        Me.Label120.ForeColor = System.Drawing.Color.Navy
        Me.Label120.Location = New System.Drawing.Point(173, 448)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(87, 13)
        Me.Label120.TabIndex = 71
        Me.Label120.Text = "Function code :"
        '
        'lblFCode
        '
        Me.lblFCode.BackColor = System.Drawing.Color.White
        Me.lblFCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFCode.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCode.ForeColor = System.Drawing.Color.Black
        Me.lblFCode.Location = New System.Drawing.Point(260, 448)
        Me.lblFCode.Name = "lblFCode"
        Me.lblFCode.Size = New System.Drawing.Size(60, 20)
        Me.lblFCode.TabIndex = 70
        Me.lblFCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label119
        '
        Me.Label119.ForeColor = System.Drawing.Color.Navy
        Me.Label119.Location = New System.Drawing.Point(13, 448)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(40, 13)
        Me.Label119.TabIndex = 69
        Me.Label119.Text = "ID No."
        '
        'lblIDNum
        '
        Me.lblIDNum.BackColor = System.Drawing.Color.White
        Me.lblIDNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIDNum.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDNum.ForeColor = System.Drawing.Color.Black
        Me.lblIDNum.Location = New System.Drawing.Point(53, 448)
        Me.lblIDNum.Name = "lblIDNum"
        Me.lblIDNum.Size = New System.Drawing.Size(54, 20)
        Me.lblIDNum.TabIndex = 68
        Me.lblIDNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label117
        '
        Me.Label117.ForeColor = System.Drawing.Color.Navy
        Me.Label117.Location = New System.Drawing.Point(13, 468)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(40, 14)
        Me.Label117.TabIndex = 67
        Me.Label117.Text = "Data :"
        '
        'lblMonData
        '
        Me.lblMonData.BackColor = System.Drawing.Color.White
        Me.lblMonData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMonData.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonData.ForeColor = System.Drawing.Color.Black
        Me.lblMonData.Location = New System.Drawing.Point(53, 468)
        Me.lblMonData.Name = "lblMonData"
        Me.lblMonData.Size = New System.Drawing.Size(722, 21)
        Me.lblMonData.TabIndex = 66
        Me.lblMonData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMonStop
        '
        Me.btnMonStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMonStop.Location = New System.Drawing.Point(648, 106)
        Me.btnMonStop.Name = "btnMonStop"
        Me.btnMonStop.Size = New System.Drawing.Size(80, 28)
        Me.btnMonStop.TabIndex = 65
        Me.btnMonStop.Text = "&Stop"
        '
        'btnMonStart
        '
        Me.btnMonStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMonStart.Location = New System.Drawing.Point(648, 44)
        Me.btnMonStart.Name = "btnMonStart"
        Me.btnMonStart.Size = New System.Drawing.Size(80, 27)
        Me.btnMonStart.TabIndex = 64
        Me.btnMonStart.Text = "&Monitor"
        '
        'Label115
        '
        Me.Label115.ForeColor = System.Drawing.Color.Navy
        Me.Label115.Location = New System.Drawing.Point(581, 203)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(194, 14)
        Me.Label115.TabIndex = 63
        Me.Label115.Text = "(bit)               Output Status"
        '
        'Label114
        '
        Me.Label114.ForeColor = System.Drawing.Color.Navy
        Me.Label114.Location = New System.Drawing.Point(303, 203)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(180, 14)
        Me.Label114.TabIndex = 62
        Me.Label114.Text = "(bit)              Input Status"
        '
        'Label113
        '
        Me.Label113.ForeColor = System.Drawing.Color.Navy
        Me.Label113.Location = New System.Drawing.Point(13, 203)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(160, 14)
        Me.Label113.TabIndex = 61
        Me.Label113.Text = "(bit)    Warning/Fault Status"
        '
        'lblOutput15
        '
        Me.lblOutput15.BackColor = System.Drawing.Color.Black
        Me.lblOutput15.ForeColor = System.Drawing.Color.White
        Me.lblOutput15.Location = New System.Drawing.Point(581, 425)
        Me.lblOutput15.Name = "lblOutput15"
        Me.lblOutput15.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput15.TabIndex = 60
        Me.lblOutput15.Text = "(15) (not assigned)"
        Me.lblOutput15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput14
        '
        Me.lblOutput14.BackColor = System.Drawing.Color.Black
        Me.lblOutput14.ForeColor = System.Drawing.Color.White
        Me.lblOutput14.Location = New System.Drawing.Point(581, 411)
        Me.lblOutput14.Name = "lblOutput14"
        Me.lblOutput14.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput14.TabIndex = 59
        Me.lblOutput14.Text = "(14) (not assigned)"
        Me.lblOutput14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput13
        '
        Me.lblOutput13.BackColor = System.Drawing.Color.Black
        Me.lblOutput13.ForeColor = System.Drawing.Color.White
        Me.lblOutput13.Location = New System.Drawing.Point(581, 397)
        Me.lblOutput13.Name = "lblOutput13"
        Me.lblOutput13.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput13.TabIndex = 58
        Me.lblOutput13.Text = "(13) (not assigned)"
        Me.lblOutput13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput12
        '
        Me.lblOutput12.BackColor = System.Drawing.Color.Black
        Me.lblOutput12.ForeColor = System.Drawing.Color.White
        Me.lblOutput12.Location = New System.Drawing.Point(581, 383)
        Me.lblOutput12.Name = "lblOutput12"
        Me.lblOutput12.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput12.TabIndex = 57
        Me.lblOutput12.Text = "(12) (not assigned)"
        Me.lblOutput12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput11
        '
        Me.lblOutput11.BackColor = System.Drawing.Color.Black
        Me.lblOutput11.ForeColor = System.Drawing.Color.White
        Me.lblOutput11.Location = New System.Drawing.Point(581, 369)
        Me.lblOutput11.Name = "lblOutput11"
        Me.lblOutput11.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput11.TabIndex = 56
        Me.lblOutput11.Text = "(11) (not assigned)"
        Me.lblOutput11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput10
        '
        Me.lblOutput10.BackColor = System.Drawing.Color.Black
        Me.lblOutput10.ForeColor = System.Drawing.Color.White
        Me.lblOutput10.Location = New System.Drawing.Point(581, 356)
        Me.lblOutput10.Name = "lblOutput10"
        Me.lblOutput10.Size = New System.Drawing.Size(194, 13)
        Me.lblOutput10.TabIndex = 55
        Me.lblOutput10.Text = "(10) (not assigned)"
        Me.lblOutput10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput9
        '
        Me.lblOutput9.BackColor = System.Drawing.Color.Black
        Me.lblOutput9.ForeColor = System.Drawing.Color.White
        Me.lblOutput9.Location = New System.Drawing.Point(581, 342)
        Me.lblOutput9.Name = "lblOutput9"
        Me.lblOutput9.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput9.TabIndex = 54
        Me.lblOutput9.Text = "(9) (not assigned)"
        Me.lblOutput9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput8
        '
        Me.lblOutput8.BackColor = System.Drawing.Color.Black
        Me.lblOutput8.ForeColor = System.Drawing.Color.White
        Me.lblOutput8.Location = New System.Drawing.Point(581, 328)
        Me.lblOutput8.Name = "lblOutput8"
        Me.lblOutput8.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput8.TabIndex = 53
        Me.lblOutput8.Text = "(8) (not assigned)"
        Me.lblOutput8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput7
        '
        Me.lblOutput7.BackColor = System.Drawing.Color.Black
        Me.lblOutput7.ForeColor = System.Drawing.Color.White
        Me.lblOutput7.Location = New System.Drawing.Point(581, 314)
        Me.lblOutput7.Name = "lblOutput7"
        Me.lblOutput7.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput7.TabIndex = 52
        Me.lblOutput7.Text = "(7) (not assigned)"
        Me.lblOutput7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput6
        '
        Me.lblOutput6.BackColor = System.Drawing.Color.Black
        Me.lblOutput6.ForeColor = System.Drawing.Color.White
        Me.lblOutput6.Location = New System.Drawing.Point(581, 300)
        Me.lblOutput6.Name = "lblOutput6"
        Me.lblOutput6.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput6.TabIndex = 51
        Me.lblOutput6.Text = "(6) (not assigned)"
        Me.lblOutput6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput5
        '
        Me.lblOutput5.BackColor = System.Drawing.Color.Black
        Me.lblOutput5.ForeColor = System.Drawing.Color.White
        Me.lblOutput5.Location = New System.Drawing.Point(581, 286)
        Me.lblOutput5.Name = "lblOutput5"
        Me.lblOutput5.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput5.TabIndex = 50
        Me.lblOutput5.Text = "(5) (not assigned)"
        Me.lblOutput5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput4
        '
        Me.lblOutput4.BackColor = System.Drawing.Color.Black
        Me.lblOutput4.ForeColor = System.Drawing.Color.White
        Me.lblOutput4.Location = New System.Drawing.Point(581, 272)
        Me.lblOutput4.Name = "lblOutput4"
        Me.lblOutput4.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput4.TabIndex = 49
        Me.lblOutput4.Text = "(4) DO-2"
        Me.lblOutput4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput3
        '
        Me.lblOutput3.BackColor = System.Drawing.Color.Black
        Me.lblOutput3.ForeColor = System.Drawing.Color.White
        Me.lblOutput3.Location = New System.Drawing.Point(581, 258)
        Me.lblOutput3.Name = "lblOutput3"
        Me.lblOutput3.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput3.TabIndex = 48
        Me.lblOutput3.Text = "(3) (Int)Power transistors enabled"
        Me.lblOutput3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput2
        '
        Me.lblOutput2.BackColor = System.Drawing.Color.Black
        Me.lblOutput2.ForeColor = System.Drawing.Color.White
        Me.lblOutput2.Location = New System.Drawing.Point(581, 245)
        Me.lblOutput2.Name = "lblOutput2"
        Me.lblOutput2.Size = New System.Drawing.Size(194, 13)
        Me.lblOutput2.TabIndex = 47
        Me.lblOutput2.Text = "(2) Current Limit"
        Me.lblOutput2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput1
        '
        Me.lblOutput1.BackColor = System.Drawing.Color.Black
        Me.lblOutput1.ForeColor = System.Drawing.Color.White
        Me.lblOutput1.Location = New System.Drawing.Point(581, 231)
        Me.lblOutput1.Name = "lblOutput1"
        Me.lblOutput1.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput1.TabIndex = 46
        Me.lblOutput1.Text = "(1) DO-3A Firmware generated fault"
        Me.lblOutput1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutput0
        '
        Me.lblOutput0.BackColor = System.Drawing.Color.Black
        Me.lblOutput0.ForeColor = System.Drawing.Color.White
        Me.lblOutput0.Location = New System.Drawing.Point(581, 217)
        Me.lblOutput0.Name = "lblOutput0"
        Me.lblOutput0.Size = New System.Drawing.Size(194, 14)
        Me.lblOutput0.TabIndex = 45
        Me.lblOutput0.Text = "(0) DO-1"
        Me.lblOutput0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput15
        '
        Me.lblInput15.BackColor = System.Drawing.Color.Black
        Me.lblInput15.ForeColor = System.Drawing.Color.White
        Me.lblInput15.Location = New System.Drawing.Point(303, 425)
        Me.lblInput15.Name = "lblInput15"
        Me.lblInput15.Size = New System.Drawing.Size(187, 14)
        Me.lblInput15.TabIndex = 44
        Me.lblInput15.Text = "(15) (not assigned)"
        Me.lblInput15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput14
        '
        Me.lblInput14.BackColor = System.Drawing.Color.Black
        Me.lblInput14.ForeColor = System.Drawing.Color.White
        Me.lblInput14.Location = New System.Drawing.Point(303, 411)
        Me.lblInput14.Name = "lblInput14"
        Me.lblInput14.Size = New System.Drawing.Size(187, 14)
        Me.lblInput14.TabIndex = 43
        Me.lblInput14.Text = "(14) (not assigned)"
        Me.lblInput14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput13
        '
        Me.lblInput13.BackColor = System.Drawing.Color.Black
        Me.lblInput13.ForeColor = System.Drawing.Color.White
        Me.lblInput13.Location = New System.Drawing.Point(303, 397)
        Me.lblInput13.Name = "lblInput13"
        Me.lblInput13.Size = New System.Drawing.Size(187, 14)
        Me.lblInput13.TabIndex = 42
        Me.lblInput13.Text = "(13) (not assigned)"
        Me.lblInput13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput12
        '
        Me.lblInput12.BackColor = System.Drawing.Color.Black
        Me.lblInput12.ForeColor = System.Drawing.Color.White
        Me.lblInput12.Location = New System.Drawing.Point(303, 383)
        Me.lblInput12.Name = "lblInput12"
        Me.lblInput12.Size = New System.Drawing.Size(187, 14)
        Me.lblInput12.TabIndex = 41
        Me.lblInput12.Text = "(12) (not assigned)"
        Me.lblInput12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput11
        '
        Me.lblInput11.BackColor = System.Drawing.Color.Black
        Me.lblInput11.ForeColor = System.Drawing.Color.White
        Me.lblInput11.Location = New System.Drawing.Point(303, 369)
        Me.lblInput11.Name = "lblInput11"
        Me.lblInput11.Size = New System.Drawing.Size(187, 14)
        Me.lblInput11.TabIndex = 40
        Me.lblInput11.Text = "(11) (not assigned)"
        Me.lblInput11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput10
        '
        Me.lblInput10.BackColor = System.Drawing.Color.Black
        Me.lblInput10.ForeColor = System.Drawing.Color.White
        Me.lblInput10.Location = New System.Drawing.Point(303, 356)
        Me.lblInput10.Name = "lblInput10"
        Me.lblInput10.Size = New System.Drawing.Size(187, 13)
        Me.lblInput10.TabIndex = 39
        Me.lblInput10.Text = "(10) (not assigned)"
        Me.lblInput10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput9
        '
        Me.lblInput9.BackColor = System.Drawing.Color.Black
        Me.lblInput9.ForeColor = System.Drawing.Color.White
        Me.lblInput9.Location = New System.Drawing.Point(303, 342)
        Me.lblInput9.Name = "lblInput9"
        Me.lblInput9.Size = New System.Drawing.Size(187, 14)
        Me.lblInput9.TabIndex = 38
        Me.lblInput9.Text = "(9) (not assigned)"
        Me.lblInput9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput8
        '
        Me.lblInput8.BackColor = System.Drawing.Color.Black
        Me.lblInput8.ForeColor = System.Drawing.Color.White
        Me.lblInput8.Location = New System.Drawing.Point(303, 328)
        Me.lblInput8.Name = "lblInput8"
        Me.lblInput8.Size = New System.Drawing.Size(187, 14)
        Me.lblInput8.TabIndex = 37
        Me.lblInput8.Text = "(8) (not assigned)"
        Me.lblInput8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput7
        '
        Me.lblInput7.BackColor = System.Drawing.Color.Black
        Me.lblInput7.ForeColor = System.Drawing.Color.White
        Me.lblInput7.Location = New System.Drawing.Point(303, 314)
        Me.lblInput7.Name = "lblInput7"
        Me.lblInput7.Size = New System.Drawing.Size(187, 14)
        Me.lblInput7.TabIndex = 36
        Me.lblInput7.Text = "(7) (not assigned)"
        Me.lblInput7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput6
        '
        Me.lblInput6.BackColor = System.Drawing.Color.Black
        Me.lblInput6.ForeColor = System.Drawing.Color.White
        Me.lblInput6.Location = New System.Drawing.Point(303, 300)
        Me.lblInput6.Name = "lblInput6"
        Me.lblInput6.Size = New System.Drawing.Size(187, 14)
        Me.lblInput6.TabIndex = 35
        Me.lblInput6.Text = "(6) (not assigned)"
        Me.lblInput6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput5
        '
        Me.lblInput5.BackColor = System.Drawing.Color.Black
        Me.lblInput5.ForeColor = System.Drawing.Color.White
        Me.lblInput5.Location = New System.Drawing.Point(303, 286)
        Me.lblInput5.Name = "lblInput5"
        Me.lblInput5.Size = New System.Drawing.Size(187, 14)
        Me.lblInput5.TabIndex = 34
        Me.lblInput5.Text = "(5) (Int) Power transistors enabled"
        Me.lblInput5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput4
        '
        Me.lblInput4.BackColor = System.Drawing.Color.Black
        Me.lblInput4.ForeColor = System.Drawing.Color.White
        Me.lblInput4.Location = New System.Drawing.Point(303, 272)
        Me.lblInput4.Name = "lblInput4"
        Me.lblInput4.Size = New System.Drawing.Size(187, 14)
        Me.lblInput4.TabIndex = 33
        Me.lblInput4.Text = "(4) DI-5 Motor thermal switch"
        Me.lblInput4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput3
        '
        Me.lblInput3.BackColor = System.Drawing.Color.Black
        Me.lblInput3.ForeColor = System.Drawing.Color.White
        Me.lblInput3.Location = New System.Drawing.Point(303, 258)
        Me.lblInput3.Name = "lblInput3"
        Me.lblInput3.Size = New System.Drawing.Size(187, 14)
        Me.lblInput3.TabIndex = 32
        Me.lblInput3.Text = "(3) DI-2 Reset/Re-Home"
        Me.lblInput3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput2
        '
        Me.lblInput2.BackColor = System.Drawing.Color.Black
        Me.lblInput2.ForeColor = System.Drawing.Color.White
        Me.lblInput2.Location = New System.Drawing.Point(303, 245)
        Me.lblInput2.Name = "lblInput2"
        Me.lblInput2.Size = New System.Drawing.Size(187, 13)
        Me.lblInput2.TabIndex = 31
        Me.lblInput2.Text = "(2) DI-1 Home limit switch"
        Me.lblInput2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput1
        '
        Me.lblInput1.BackColor = System.Drawing.Color.Black
        Me.lblInput1.ForeColor = System.Drawing.Color.White
        Me.lblInput1.Location = New System.Drawing.Point(303, 231)
        Me.lblInput1.Name = "lblInput1"
        Me.lblInput1.Size = New System.Drawing.Size(187, 14)
        Me.lblInput1.TabIndex = 30
        Me.lblInput1.Text = "(1) DI-4 Emergency position"
        Me.lblInput1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput0
        '
        Me.lblInput0.BackColor = System.Drawing.Color.Black
        Me.lblInput0.ForeColor = System.Drawing.Color.White
        Me.lblInput0.Location = New System.Drawing.Point(303, 217)
        Me.lblInput0.Name = "lblInput0"
        Me.lblInput0.Size = New System.Drawing.Size(187, 14)
        Me.lblInput0.TabIndex = 29
        Me.lblInput0.Text = "(0) DI-3 Run/Stop"
        Me.lblInput0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault15
        '
        Me.lblFault15.BackColor = System.Drawing.Color.Black
        Me.lblFault15.ForeColor = System.Drawing.Color.White
        Me.lblFault15.Location = New System.Drawing.Point(13, 425)
        Me.lblFault15.Name = "lblFault15"
        Me.lblFault15.Size = New System.Drawing.Size(166, 14)
        Me.lblFault15.TabIndex = 28
        Me.lblFault15.Text = "(15) Overload/current foldback"
        Me.lblFault15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault14
        '
        Me.lblFault14.BackColor = System.Drawing.Color.Black
        Me.lblFault14.ForeColor = System.Drawing.Color.White
        Me.lblFault14.Location = New System.Drawing.Point(13, 411)
        Me.lblFault14.Name = "lblFault14"
        Me.lblFault14.Size = New System.Drawing.Size(166, 14)
        Me.lblFault14.TabIndex = 27
        Me.lblFault14.Text = "(14) Heatsink temp. over 80 C."
        Me.lblFault14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault13
        '
        Me.lblFault13.BackColor = System.Drawing.Color.Black
        Me.lblFault13.ForeColor = System.Drawing.Color.White
        Me.lblFault13.Location = New System.Drawing.Point(13, 397)
        Me.lblFault13.Name = "lblFault13"
        Me.lblFault13.Size = New System.Drawing.Size(166, 14)
        Me.lblFault13.TabIndex = 26
        Me.lblFault13.Text = "(13) Following error"
        Me.lblFault13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault12
        '
        Me.lblFault12.BackColor = System.Drawing.Color.Black
        Me.lblFault12.ForeColor = System.Drawing.Color.White
        Me.lblFault12.Location = New System.Drawing.Point(13, 383)
        Me.lblFault12.Name = "lblFault12"
        Me.lblFault12.Size = New System.Drawing.Size(166, 14)
        Me.lblFault12.TabIndex = 25
        Me.lblFault12.Text = "(12) Unit not homed"
        Me.lblFault12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault11
        '
        Me.lblFault11.BackColor = System.Drawing.Color.Black
        Me.lblFault11.ForeColor = System.Drawing.Color.White
        Me.lblFault11.Location = New System.Drawing.Point(13, 369)
        Me.lblFault11.Name = "lblFault11"
        Me.lblFault11.Size = New System.Drawing.Size(166, 14)
        Me.lblFault11.TabIndex = 24
        Me.lblFault11.Text = "(11) not assigned"
        Me.lblFault11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault10
        '
        Me.lblFault10.BackColor = System.Drawing.Color.Black
        Me.lblFault10.ForeColor = System.Drawing.Color.White
        Me.lblFault10.Location = New System.Drawing.Point(13, 356)
        Me.lblFault10.Name = "lblFault10"
        Me.lblFault10.Size = New System.Drawing.Size(166, 13)
        Me.lblFault10.TabIndex = 23
        Me.lblFault10.Text = "(10) LVDT signal loss"
        Me.lblFault10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault9
        '
        Me.lblFault9.BackColor = System.Drawing.Color.Black
        Me.lblFault9.ForeColor = System.Drawing.Color.White
        Me.lblFault9.Location = New System.Drawing.Point(13, 342)
        Me.lblFault9.Name = "lblFault9"
        Me.lblFault9.Size = New System.Drawing.Size(166, 14)
        Me.lblFault9.TabIndex = 22
        Me.lblFault9.Text = "(9) Upper travel cutoff"
        Me.lblFault9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault8
        '
        Me.lblFault8.BackColor = System.Drawing.Color.Black
        Me.lblFault8.ForeColor = System.Drawing.Color.White
        Me.lblFault8.Location = New System.Drawing.Point(13, 328)
        Me.lblFault8.Name = "lblFault8"
        Me.lblFault8.Size = New System.Drawing.Size(166, 14)
        Me.lblFault8.TabIndex = 21
        Me.lblFault8.Text = "(8) Lower travel cutoff"
        Me.lblFault8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault7
        '
        Me.lblFault7.BackColor = System.Drawing.Color.Black
        Me.lblFault7.ForeColor = System.Drawing.Color.White
        Me.lblFault7.Location = New System.Drawing.Point(13, 314)
        Me.lblFault7.Name = "lblFault7"
        Me.lblFault7.Size = New System.Drawing.Size(166, 14)
        Me.lblFault7.TabIndex = 20
        Me.lblFault7.Text = "(7) Loss of command"
        Me.lblFault7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault6
        '
        Me.lblFault6.BackColor = System.Drawing.Color.Black
        Me.lblFault6.ForeColor = System.Drawing.Color.White
        Me.lblFault6.Location = New System.Drawing.Point(13, 300)
        Me.lblFault6.Name = "lblFault6"
        Me.lblFault6.Size = New System.Drawing.Size(166, 14)
        Me.lblFault6.TabIndex = 19
        Me.lblFault6.Text = "(6) Heatsink over temperature"
        Me.lblFault6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault5
        '
        Me.lblFault5.BackColor = System.Drawing.Color.Black
        Me.lblFault5.ForeColor = System.Drawing.Color.White
        Me.lblFault5.Location = New System.Drawing.Point(13, 286)
        Me.lblFault5.Name = "lblFault5"
        Me.lblFault5.Size = New System.Drawing.Size(166, 14)
        Me.lblFault5.TabIndex = 18
        Me.lblFault5.Text = "(5) DC bus under voltage"
        Me.lblFault5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault4
        '
        Me.lblFault4.BackColor = System.Drawing.Color.Black
        Me.lblFault4.ForeColor = System.Drawing.Color.White
        Me.lblFault4.Location = New System.Drawing.Point(13, 272)
        Me.lblFault4.Name = "lblFault4"
        Me.lblFault4.Size = New System.Drawing.Size(166, 14)
        Me.lblFault4.TabIndex = 17
        Me.lblFault4.Text = "(4) DC bus over voltage"
        Me.lblFault4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault3
        '
        Me.lblFault3.BackColor = System.Drawing.Color.Black
        Me.lblFault3.ForeColor = System.Drawing.Color.White
        Me.lblFault3.Location = New System.Drawing.Point(13, 258)
        Me.lblFault3.Name = "lblFault3"
        Me.lblFault3.Size = New System.Drawing.Size(166, 14)
        Me.lblFault3.TabIndex = 16
        Me.lblFault3.Text = "(3) Over current"
        Me.lblFault3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault2
        '
        Me.lblFault2.BackColor = System.Drawing.Color.Black
        Me.lblFault2.ForeColor = System.Drawing.Color.White
        Me.lblFault2.Location = New System.Drawing.Point(13, 245)
        Me.lblFault2.Name = "lblFault2"
        Me.lblFault2.Size = New System.Drawing.Size(166, 13)
        Me.lblFault2.TabIndex = 15
        Me.lblFault2.Text = "(2) No LVDT input"
        Me.lblFault2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault1
        '
        Me.lblFault1.BackColor = System.Drawing.Color.Black
        Me.lblFault1.ForeColor = System.Drawing.Color.White
        Me.lblFault1.Location = New System.Drawing.Point(13, 231)
        Me.lblFault1.Name = "lblFault1"
        Me.lblFault1.Size = New System.Drawing.Size(166, 14)
        Me.lblFault1.TabIndex = 14
        Me.lblFault1.Text = "(1) Power interrupted"
        Me.lblFault1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFault0
        '
        Me.lblFault0.BackColor = System.Drawing.Color.Black
        Me.lblFault0.ForeColor = System.Drawing.Color.White
        Me.lblFault0.Location = New System.Drawing.Point(13, 217)
        Me.lblFault0.Name = "lblFault0"
        Me.lblFault0.Size = New System.Drawing.Size(166, 14)
        Me.lblFault0.TabIndex = 13
        Me.lblFault0.Text = "(0) Motor thermal"
        Me.lblFault0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gpbMonStatus
        '
        Me.gpbMonStatus.Controls.Add(Me.Label47)
        Me.gpbMonStatus.Controls.Add(Me.btnResetPlus)
        Me.gpbMonStatus.Controls.Add(Me.btnResetMinus)
        Me.gpbMonStatus.Controls.Add(Me.chkTempF)
        Me.gpbMonStatus.Controls.Add(Me.lblTemperature)
        Me.gpbMonStatus.Controls.Add(Me.Label46)
        Me.gpbMonStatus.Controls.Add(Me.lblPeakPlus)
        Me.gpbMonStatus.Controls.Add(Me.lblPeakMinus)
        Me.gpbMonStatus.Controls.Add(Me.lblCurrentMon)
        Me.gpbMonStatus.Controls.Add(Me.Label37)
        Me.gpbMonStatus.Controls.Add(Me.Label30)
        Me.gpbMonStatus.Controls.Add(Me.lblReadError)
        Me.gpbMonStatus.Controls.Add(Me.Label29)
        Me.gpbMonStatus.Controls.Add(Me.lblAbsPos)
        Me.gpbMonStatus.Controls.Add(Me.lblZeroOS)
        Me.gpbMonStatus.Controls.Add(Me.Label23)
        Me.gpbMonStatus.Controls.Add(Me.Label26)
        Me.gpbMonStatus.Controls.Add(Me.lblLVDTPos)
        Me.gpbMonStatus.Controls.Add(Me.lblActualPos)
        Me.gpbMonStatus.Controls.Add(Me.Label15)
        Me.gpbMonStatus.Controls.Add(Me.Label17)
        Me.gpbMonStatus.Controls.Add(Me.lblFeedbackOut)
        Me.gpbMonStatus.Controls.Add(Me.lblCommandPos)
        Me.gpbMonStatus.Controls.Add(Me.Label5)
        Me.gpbMonStatus.Controls.Add(Me.Label4)
        Me.gpbMonStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpbMonStatus.ForeColor = System.Drawing.Color.Navy
        Me.gpbMonStatus.Location = New System.Drawing.Point(6, 9)
        Me.gpbMonStatus.Name = "gpbMonStatus"
        Me.gpbMonStatus.Size = New System.Drawing.Size(507, 180)
        Me.gpbMonStatus.TabIndex = 0
        Me.gpbMonStatus.TabStop = False
        Me.gpbMonStatus.Text = "Operating Status"
        '
        'Label47
        '
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(287, 111)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(93, 14)
        Me.Label47.TabIndex = 24
        Me.Label47.Text = "Peak reading -->"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnResetPlus
        '
        Me.btnResetPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetPlus.ForeColor = System.Drawing.Color.Black
        Me.btnResetPlus.Location = New System.Drawing.Point(392, 118)
        Me.btnResetPlus.Name = "btnResetPlus"
        Me.btnResetPlus.Size = New System.Drawing.Size(20, 20)
        Me.btnResetPlus.TabIndex = 23
        Me.btnResetPlus.Text = "R"
        '
        'btnResetMinus
        '
        Me.btnResetMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetMinus.ForeColor = System.Drawing.Color.Black
        Me.btnResetMinus.Location = New System.Drawing.Point(392, 97)
        Me.btnResetMinus.Name = "btnResetMinus"
        Me.btnResetMinus.Size = New System.Drawing.Size(20, 20)
        Me.btnResetMinus.TabIndex = 22
        Me.btnResetMinus.Text = "R"
        '
        'chkTempF
        '
        Me.chkTempF.ForeColor = System.Drawing.Color.Black
        Me.chkTempF.Location = New System.Drawing.Point(400, 146)
        Me.chkTempF.Name = "chkTempF"
        Me.chkTempF.Size = New System.Drawing.Size(33, 20)
        Me.chkTempF.TabIndex = 21
        Me.chkTempF.Text = "F."
        '
        'lblTemperature
        '
        Me.lblTemperature.BackColor = System.Drawing.Color.White
        Me.lblTemperature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTemperature.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemperature.ForeColor = System.Drawing.Color.Black
        Me.lblTemperature.Location = New System.Drawing.Point(433, 146)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(54, 20)
        Me.lblTemperature.TabIndex = 20
        Me.lblTemperature.Text = "00.0"
        Me.lblTemperature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(267, 146)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(126, 13)
        Me.Label46.TabIndex = 19
        Me.Label46.Text = "Heatsink temperature :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPeakPlus
        '
        Me.lblPeakPlus.BackColor = System.Drawing.Color.White
        Me.lblPeakPlus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPeakPlus.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeakPlus.ForeColor = System.Drawing.Color.Black
        Me.lblPeakPlus.Location = New System.Drawing.Point(413, 118)
        Me.lblPeakPlus.Name = "lblPeakPlus"
        Me.lblPeakPlus.Size = New System.Drawing.Size(74, 21)
        Me.lblPeakPlus.TabIndex = 18
        Me.lblPeakPlus.Text = "00.00"
        Me.lblPeakPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPeakMinus
        '
        Me.lblPeakMinus.BackColor = System.Drawing.Color.White
        Me.lblPeakMinus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPeakMinus.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeakMinus.ForeColor = System.Drawing.Color.Black
        Me.lblPeakMinus.Location = New System.Drawing.Point(413, 97)
        Me.lblPeakMinus.Name = "lblPeakMinus"
    End Sub
#End Region

End Class
