Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All these flags start False. Being Public, they can be changed by any code that holds this
    ''' form instance, not only by this class.
    ''' </summary>
    Public gblnFromScan As Boolean                                 'From Scan
    ''' <summary>
    ''' Writing a Boolean is a single atomic store, but none of these flags is marked volatile or
    ''' guarded by a lock. A value set on a thread-pool thread, such as one raising srlPort's
    ''' DataReceived, is therefore not guaranteed to be seen at once by a loop that polls the flag
    ''' on the UI thread.
    ''' </summary>
    Public gblnReset As Boolean
    Public gblnSaved As Boolean
    Public gblnStopped As Boolean
    Public gblnNeeded As Boolean
    Public gblnWaiting As Boolean
    Public gblnOkCRC As Boolean
    Public gblnFileSave As Boolean
    ''' <summary>
    ''' Public fields raise no change notification, unlike a property with a setter. Code that must
    ''' react when one of these flags flips has to test the flag itself, or be called directly by
    ''' whatever sets it.
    ''' </summary>
    Public gblnReceived As Boolean
    ''' <summary>
    ''' A Boolean has only two states, so False here reads the same whether it was assigned or never
    ''' touched.
    ''' </summary>
    Public gblnVersionS As Boolean
    Public gblnFromMonitor As Boolean
    Public gblnSent As Boolean
    ''' <summary>
    ''' String fields start as Nothing. VB's = operator and Len treat Nothing as an empty string,
    ''' but calling an instance member such as Length or Substring on a field never assigned throws
    ''' NullReferenceException. Option Compare Text makes = on these strings case-insensitive, so
    ''' "abc" = "ABC" is True. The same applies to Select Case, InStr and Like in this file.
    ''' </summary>
    Public gstrModel As String
    ''' <summary>
    ''' Under Option Strict Off, + between a String and a number tries numeric addition. So "1" + 2
    ''' gives 3 and "a" + 2 throws InvalidCastException, while &amp; always concatenates: "1" &amp;
    ''' 2 gives "12". &amp; also treats Nothing as "", so appending to a field that was never
    ''' assigned works.
    ''' </summary>
    Public gstrTimes As String
    ''' <summary>
    ''' Strings are immutable, so each &amp; builds a new string and copies both parts into it.
    ''' Growing a field by many small appends costs time that rises with the square of its final
    ''' length; a StringBuilder avoids that copying.
    ''' </summary>
    Public gstrRxd As String
    Public gstrTemp As String
    Public gstrPort As String
    Public gstrLine As String
    Public gstrOption As String
    Public gstrFormName As String
    Public gstrMailName As String
    ''' <summary>
    ''' Relational operators compare strings character by character, not by numeric value. So "10"
    ''' &lt; "9" is True, because "1" sorts before "9". Under Option Compare Text the order also
    ''' ignores case, so "v2" and "V2" compare equal.
    ''' </summary>
    Public gstrVersion As String
    ''' <summary>
    ''' Option Strict Off lets strings and wider numbers be assigned to Byte fields without a cast.
    ''' The conversion happens at run time, and with the default overflow checking a value such as
    ''' 300 throws OverflowException instead of wrapping. This holds for gbytEcho and for every
    ''' element of gbytParLen.
    ''' </summary>
    Public gbytEcho As Byte
    ''' <summary>
    ''' These three arrays are declared without bounds, so they stay Nothing until a ReDim sizes
    ''' them. Indexing them or reading Length before then throws NullReferenceException.
    ''' </summary>
    Public gstrPar() As String
    ''' <summary>
    ''' ReDim gbytParLen(n) makes n + 1 elements, indexed 0 to n, so ReDim gbytParLen(5) gives six.
    ''' A plain ReDim discards old contents and resets every element to 0, as it does to Nothing in
    ''' gstrPar and to 0 in gsngScaleFact. ReDim Preserve keeps the contents by copying the array
    ''' each time it is resized.
    ''' </summary>
    Public gbytParLen() As Byte
    ''' <summary>
    ''' Single keeps about seven significant digits, so a factor like 0.1 is stored only
    ''' approximately. Results scaled by it should not be compared for exact equality.
    ''' </summary>
    Public gsngScaleFact() As Single

    ''' <summary>
    ''' DataReceived on a SerialPort is raised on a thread-pool thread, not the UI thread. A handler
    ''' that writes to any control on this form must go through Invoke or BeginInvoke. WithEvents
    ''' lets a method bind to this port's events with a Handles clause.
    ''' </summary>
    Friend WithEvents srlPort As System.IO.Ports.SerialPort
    ''' <summary>
    ''' A MenuStrip raises each item's Click on the UI thread, so menu handlers can touch controls
    ''' directly. A handler that blocks, for example while waiting for serial data, freezes the
    ''' whole form until it returns.
    ''' </summary>
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPortSet As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItem has no grouping like RadioButton, so checking mnuCom1 leaves mnuCom2
    ''' through mnuCom5 as they were. Unless CheckOnClick is set, a click does not change Checked at
    ''' all. Keeping exactly one of these items checked is up to code.
    ''' </summary>
    Friend WithEvents mnuCom1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCom3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCom4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCom5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineSet As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The same holds for mnuRS232 and mnuRS485: nothing in the menu itself keeps the two marks
    ''' mutually exclusive.
    ''' </summary>
    Friend WithEvents mnuRS232 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRS485 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Setting Checked in code raises CheckedChanged just as a user click does. A handler on that
    ''' event therefore also runs when start-up or reset code sets the mark.
    ''' </summary>
    Friend WithEvents mnuDuplex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHyphen1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tpgUDLoad As System.Windows.Forms.TabPage
    Friend WithEvents gpbScan As System.Windows.Forms.GroupBox
    Friend WithEvents btnScanStop As System.Windows.Forms.Button
    ''' <summary>
    ''' Under Option Strict Off an Integer assigned to Text converts implicitly, so setting Text to
    ''' 5 shows "5". Converting text back to an Integer is implicit too, but it throws
    ''' InvalidCastException when the text is not numeric.
    ''' </summary>
    Friend WithEvents lblNumFound As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing when no row is selected, as after
    ''' Items.Clear, so calling SelectedItem.ToString() then throws NullReferenceException.
    ''' Items.Add returns the new row's index, so the first row added to an empty list gets 0.
    ''' </summary>
    Friend WithEvents lstDriveID As System.Windows.Forms.ListBox
    Friend WithEvents btnScanStart As System.Windows.Forms.Button
    Friend WithEvents gpbIDNumber As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Text on a TextBox is never Nothing; an empty box gives "". Val reads a leading number and
    ''' stops at the first other character, so Val("12ab") is 12 and Val("") is 0. An implicit or
    ''' CInt conversion of "" or "12ab" throws InvalidCastException instead.
    ''' </summary>
    Friend WithEvents txtIDNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnReadIDNum As System.Windows.Forms.Button
    Friend WithEvents btnSendIDNum As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Enabled to False on a GroupBox disables every control inside it, and reading a
    ''' child's Enabled then returns False. Each child keeps its own stored setting, so re-enabling
    ''' the group restores the children to the states they had before.
    ''' </summary>
    Friend WithEvents gpbDriveComm As System.Windows.Forms.GroupBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so any step
    ''' written here has to be clamped to the bar's range.
    ''' </summary>
    Friend WithEvents pgbCommStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label83 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength, 32767 by default, limits only typing and pasting. Text assigned in code is not
    ''' cut to that length.
    ''' </summary>
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents lblFileStatus As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    ''' <summary>
    ''' A label repaints only when the message loop runs. Status text set partway through a long
    ''' loop on the UI thread therefore does not appear until the loop ends, unless Refresh or
    ''' Application.DoEvents is called. Setting Text from another thread throws
    ''' InvalidOperationException while the cross-thread check is on, as it is under the debugger.
    ''' </summary>
    Friend WithEvents lblMainStatus As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAutoDetect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gpbVersion As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Checking a RadioButton unchecks every other RadioButton with the same parent container.
    ''' Which options exclude each other therefore depends on the container each one sits in, not on
    ''' its name.
    ''' </summary>
    Friend WithEvents optVersionS As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' CheckedChanged fires on both buttons when the selection moves: once on the button that
    ''' becomes checked and once on the one that clears. A handler therefore has to test Checked
    ''' before acting.
    ''' </summary>
    Friend WithEvents optVersionR As System.Windows.Forms.RadioButton
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuIDPrompt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDefault As System.Windows.Forms.ToolStripMenuItem

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Removing WithEvents from a field makes every Handles clause that names it a compile error.
    ''' Renaming a field breaks those clauses in the same way.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' A StatusBar draws its StatusBarPanel items only while ShowPanels is True; otherwise it shows
    ''' just its Text.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents gpbDrivetune As System.Windows.Forms.GroupBox
    Friend WithEvents lblDeadband As System.Windows.Forms.Label
    ''' <summary>
    ''' The user can only drag or click an HScrollBar up to Maximum - LargeChange + 1, not to
    ''' Maximum. With Maximum 100 and LargeChange 10, the highest value the user can reach is 91.
    ''' Code can still set Value up to Maximum, and a value outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents hsbDeadband As System.Windows.Forms.HScrollBar
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    ''' <summary>
    ''' Scroll is raised only for user actions, while ValueChanged is also raised when code sets
    ''' Value. A handler on ValueChanged therefore also runs whenever code loads a value onto the
    ''' bar. Assigning the value the bar already holds raises neither event.
    ''' </summary>
    Friend WithEvents hsbOffset As System.Windows.Forms.HScrollBar
    Friend WithEvents lblGainScale As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is an Integer, so showing it with decimals takes a division. Integer division \
    ''' truncates, so 7 \ 2 is 3, while / returns a Double, so 7 / 2 is 3.5.
    ''' </summary>
    Friend WithEvents hsbGainScale As System.Windows.Forms.HScrollBar
    Friend WithEvents lblGainDerv As System.Windows.Forms.Label
    Friend WithEvents hsbGainDerv As System.Windows.Forms.HScrollBar
    Friend WithEvents lblGainIntg As System.Windows.Forms.Label
    Friend WithEvents hsbGainIntg As System.Windows.Forms.HScrollBar
    Friend WithEvents lblGainProp As System.Windows.Forms.Label
    Friend WithEvents hsbGainProp As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbPwrOnDelay As System.Windows.Forms.GroupBox
    Friend WithEvents lblPwrOnDelay As System.Windows.Forms.Label
    Friend WithEvents hsbPwrOnDelay As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbActuatorSU As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccel As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPeak As System.Windows.Forms.Label
    Friend WithEvents lblSpdRet As System.Windows.Forms.Label
    Friend WithEvents lblSpdExt As System.Windows.Forms.Label
    ''' <summary>
    ''' Arrow clicks move Value by SmallChange, and clicks in the track move it by LargeChange. Both
    ''' stop at the reachable limit described for hsbDeadband, not at Maximum.
    ''' </summary>
    Friend WithEvents hsbAccel As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbCurrentPeak As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbSpdRet As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbSpdExt As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbValveSpec As System.Windows.Forms.GroupBox
    Friend WithEvents txtLead As System.Windows.Forms.TextBox
    Friend WithEvents txtStroke As System.Windows.Forms.TextBox
    Friend WithEvents gpbHomeOffset As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Checked is False for both Unchecked and Indeterminate; the third state can only appear when
    ''' ThreeState is True. Setting Checked in code raises CheckedChanged just as a click does.
    ''' </summary>
    Friend WithEvents chkResZero As System.Windows.Forms.CheckBox
    Friend WithEvents lblOffsetHome As System.Windows.Forms.Label
    Friend WithEvents hsbOffsetHome As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbHomeDir As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Setting Checked to False in code on the checked button of a group leaves no button checked.
    ''' No other button is selected in its place.
    ''' </summary>
    Friend WithEvents optHomeExt As System.Windows.Forms.RadioButton
    Friend WithEvents optHomeRet As System.Windows.Forms.RadioButton
    Friend WithEvents gpbLVDTSU As System.Windows.Forms.GroupBox
    Friend WithEvents gpbSetReadPos As System.Windows.Forms.GroupBox
    Friend WithEvents btnSendPosExt As System.Windows.Forms.Button
    Friend WithEvents btnReadPosExt As System.Windows.Forms.Button
    Friend WithEvents lblPositionExt As System.Windows.Forms.Label
    Friend WithEvents hsbPositionExt As System.Windows.Forms.HScrollBar
    Friend WithEvents btnSendPosRet As System.Windows.Forms.Button
    Friend WithEvents btnReadPosRet As System.Windows.Forms.Button
    Friend WithEvents lblPositionRet As System.Windows.Forms.Label
    Friend WithEvents hsbPositionRet As System.Windows.Forms.HScrollBar
    Friend WithEvents btnReadLVDTExt As System.Windows.Forms.Button
    Friend WithEvents btnReadLVDTRet As System.Windows.Forms.Button
    Friend WithEvents gpbHomeMode As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' No group-level property reports which option is checked, so finding the selected one of
    ''' these four means testing each button's Checked in turn. If code has cleared all four, such a
    ''' test falls through every branch.
    ''' </summary>
    Friend WithEvents optHomeLVDT As System.Windows.Forms.RadioButton
    Friend WithEvents optHomeStallLimit As System.Windows.Forms.RadioButton
    Friend WithEvents optHomeStall As System.Windows.Forms.RadioButton
    Friend WithEvents optHomeLimit As System.Windows.Forms.RadioButton
    Friend WithEvents lblSpdHome As System.Windows.Forms.Label
    Friend WithEvents lblCurrentHome As System.Windows.Forms.Label
    Friend WithEvents hsbSpdHome As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbCurrentHome As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbEmgPosition As System.Windows.Forms.GroupBox
    Friend WithEvents lblPositionEmg As System.Windows.Forms.Label
    Friend WithEvents hsbPositionEmg As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbCommandLoss As System.Windows.Forms.GroupBox
    Friend WithEvents optFailDisengage As System.Windows.Forms.RadioButton
    Friend WithEvents optFailHold As System.Windows.Forms.RadioButton
    Friend WithEvents optFailRet As System.Windows.Forms.RadioButton
    Friend WithEvents optFailExt As System.Windows.Forms.RadioButton
    Friend WithEvents lblSpdMoveLOR As System.Windows.Forms.Label
    Friend WithEvents hsbSpdMoveLOR As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbValveSeat As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentSeat As System.Windows.Forms.Label
    Friend WithEvents hsbCurrentSeat As System.Windows.Forms.HScrollBar
    Friend WithEvents lblCutoffLT As System.Windows.Forms.Label
    Friend WithEvents hsbCutoffLT As System.Windows.Forms.HScrollBar
    Friend WithEvents chkTorque As System.Windows.Forms.CheckBox
    Friend WithEvents lblCutoffUT As System.Windows.Forms.Label
    Friend WithEvents hsbCutoffUT As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbCommandSource As System.Windows.Forms.GroupBox
    Friend WithEvents optFollow10v As System.Windows.Forms.RadioButton
    Friend WithEvents optFollow420 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSendRefSource As System.Windows.Forms.Button
    Friend WithEvents btnReadRefSource As System.Windows.Forms.Button
    Friend WithEvents lblPositionSer As System.Windows.Forms.Label
    Friend WithEvents hsbPositionSer As System.Windows.Forms.HScrollBar
    Friend WithEvents gpbCommandDir As System.Windows.Forms.GroupBox
    Friend WithEvents opt4maExt As System.Windows.Forms.RadioButton
    Friend WithEvents opt4maRet As System.Windows.Forms.RadioButton
    Friend WithEvents gpbFaultAssign As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' VB.NET has no control arrays, so these numbered check boxes are separate fields. Looping
    ''' over them needs an array built in code or a lookup such as Controls.Find with
    ''' searchAllChildren True. A box inside a container is not in the form's own Controls
    ''' collection.
    ''' </summary>
    Friend WithEvents chkFltOutput11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput21 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput23 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput22 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput31 As System.Windows.Forms.CheckBox
    Friend WithEvents gpbFollowError As System.Windows.Forms.GroupBox
    Friend WithEvents lblFaultDelay As System.Windows.Forms.Label
    Friend WithEvents hsbFaultDelay As System.Windows.Forms.HScrollBar
    Friend WithEvents lblFollowError As System.Windows.Forms.Label
    Friend WithEvents hsbFollowError As System.Windows.Forms.HScrollBar
    Friend WithEvents chkFltOutput83 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput82 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput73 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput72 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput63 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput62 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput53 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput52 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput43 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput42 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput33 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput32 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput81 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput71 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput61 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput51 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFltOutput41 As System.Windows.Forms.CheckBox
    Friend WithEvents lblIdCutoffLT As System.Windows.Forms.Label
    Friend WithEvents lblIdCutoffUT As System.Windows.Forms.Label
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. On Cancel, FileName
    ''' keeps whatever it held before, so the returned result, not FileName, tells whether a file
    ''' was chosen. CheckFileExists is True by default, so a typed name for a file that does not
    ''' exist is refused.
    ''' </summary>
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' OverwritePrompt is True by default, so picking an existing file asks before the dialog
    ''' returns OK. The dialog itself writes nothing; the file is created only by the code that runs
    ''' after it.
    ''' </summary>
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents btnMonStop As System.Windows.Forms.Button
    Friend WithEvents btnMonStart As System.Windows.Forms.Button
    Friend WithEvents btnResetPlus As System.Windows.Forms.Button
    Friend WithEvents btnResetMinus As System.Windows.Forms.Button
    Friend WithEvents chkTempF As System.Windows.Forms.CheckBox
    Friend WithEvents lblTemperature As System.Windows.Forms.Label
    Friend WithEvents lblPeakPlus As System.Windows.Forms.Label
    Friend WithEvents lblPeakMinus As System.Windows.Forms.Label
    Friend WithEvents lblCurrentMon As System.Windows.Forms.Label
    Friend WithEvents lblReadError As System.Windows.Forms.Label
    Friend WithEvents lblAbsPos As System.Windows.Forms.Label
    Friend WithEvents lblZeroOS As System.Windows.Forms.Label
    Friend WithEvents lblLVDTPos As System.Windows.Forms.Label
    Friend WithEvents lblActualPos As System.Windows.Forms.Label
    Friend WithEvents lblFeedbackOut As System.Windows.Forms.Label
    Friend WithEvents lblCommandPos As System.Windows.Forms.Label
    Friend WithEvents lblCRC As System.Windows.Forms.Label
    Friend WithEvents lblNumBytes As System.Windows.Forms.Label
    Friend WithEvents lblFCode As System.Windows.Forms.Label
    Friend WithEvents lblIDNum As System.Windows.Forms.Label
    Friend WithEvents lblMonData As System.Windows.Forms.Label
    ''' <summary>
    ''' These sixteen labels, and the Input and Fault sets below them, are separate fields with no
    ''' array behind them. Updating a whole set from one value takes one assignment per label, or an
    ''' array of these fields built in code.
    ''' </summary>
    Friend WithEvents lblOutput15 As System.Windows.Forms.Label
    Friend WithEvents lblOutput14 As System.Windows.Forms.Label
    Friend WithEvents lblOutput13 As System.Windows.Forms.Label
    Friend WithEvents lblOutput12 As System.Windows.Forms.Label
    Friend WithEvents lblOutput11 As System.Windows.Forms.Label
    Friend WithEvents lblOutput10 As System.Windows.Forms.Label
    Friend WithEvents lblOutput9 As System.Windows.Forms.Label
    Friend WithEvents lblOutput8 As System.Windows.Forms.Label
    Friend WithEvents lblOutput7 As System.Windows.Forms.Label
    Friend WithEvents lblOutput6 As System.Windows.Forms.Label
    Friend WithEvents lblOutput5 As System.Windows.Forms.Label
    Friend WithEvents lblOutput4 As System.Windows.Forms.Label
    Friend WithEvents lblOutput3 As System.Windows.Forms.Label
    Friend WithEvents lblOutput2 As System.Windows.Forms.Label
    Friend WithEvents lblOutput1 As System.Windows.Forms.Label
    Friend WithEvents lblOutput0 As System.Windows.Forms.Label
    Friend WithEvents lblInput15 As System.Windows.Forms.Label
    Friend WithEvents lblInput14 As System.Windows.Forms.Label
    Friend WithEvents lblInput13 As System.Windows.Forms.Label
    Friend WithEvents lblInput12 As System.Windows.Forms.Label
    Friend WithEvents lblInput11 As System.Windows.Forms.Label
    Friend WithEvents lblInput10 As System.Windows.Forms.Label
    Friend WithEvents lblInput9 As System.Windows.Forms.Label
    Friend WithEvents lblInput8 As System.Windows.Forms.Label
    Friend WithEvents lblInput7 As System.Windows.Forms.Label
    Friend WithEvents lblInput6 As System.Windows.Forms.Label
    Friend WithEvents lblInput5 As System.Windows.Forms.Label
    Friend WithEvents lblInput4 As System.Windows.Forms.Label
    Friend WithEvents lblInput3 As System.Windows.Forms.Label
    Friend WithEvents lblInput2 As System.Windows.Forms.Label
    Friend WithEvents lblInput1 As System.Windows.Forms.Label
    Friend WithEvents lblInput0 As System.Windows.Forms.Label
    Friend WithEvents lblFault15 As System.Windows.Forms.Label
    Friend WithEvents lblFault14 As System.Windows.Forms.Label
    Friend WithEvents lblFault13 As System.Windows.Forms.Label
    Friend WithEvents lblFault12 As System.Windows.Forms.Label
    Friend WithEvents lblFault11 As System.Windows.Forms.Label
    Friend WithEvents lblFault10 As System.Windows.Forms.Label
    Friend WithEvents lblFault9 As System.Windows.Forms.Label
    Friend WithEvents lblFault8 As System.Windows.Forms.Label
    Friend WithEvents lblFault7 As System.Windows.Forms.Label
    Friend WithEvents lblFault6 As System.Windows.Forms.Label
    Friend WithEvents lblFault5 As System.Windows.Forms.Label
    Friend WithEvents lblFault4 As System.Windows.Forms.Label
    Friend WithEvents lblFault3 As System.Windows.Forms.Label
    Friend WithEvents lblFault2 As System.Windows.Forms.Label
    Friend WithEvents lblFault1 As System.Windows.Forms.Label
    Friend WithEvents lblFault0 As System.Windows.Forms.Label
    Friend WithEvents lblLiteMon As System.Windows.Forms.Label
    Friend WithEvents lblLiteStop As System.Windows.Forms.Label
    Friend WithEvents gpbMonStatus As System.Windows.Forms.GroupBox
    Friend WithEvents tpgTuning As System.Windows.Forms.TabPage
    Friend WithEvents tpgHoming As System.Windows.Forms.TabPage
    Friend WithEvents tpgFault As System.Windows.Forms.TabPage
    Friend WithEvents tpgCommand As System.Windows.Forms.TabPage
    Friend WithEvents tpgMonDrive As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Panels are shown in the order they were added to the StatusBar's Panels collection, not by
    ''' the digit in their names. Panels(0) is whichever panel was added first.
    ''' </summary>
    Friend WithEvents sbpPanel0 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents optUseLVDT As System.Windows.Forms.RadioButton
    Friend WithEvents gpbMPoles As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NumericUpDown.Value is Decimal. Under Option Strict Off it converts to Integer implicitly,
    ''' rounding half to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents nudMPoles As System.Windows.Forms.NumericUpDown
    Friend WithEvents gpbFaultOc As System.Windows.Forms.GroupBox
    Friend WithEvents btnReadFaultOc As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnResetFaultOc As System.Windows.Forms.Button
    ''' <summary>
    ''' With Sorted True the list orders rows as text, so "10" comes before "9". With Sorted False,
    ''' rows stay in the order they were added.
    ''' </summary>
    Friend WithEvents lstFaultOc As System.Windows.Forms.ListBox
    Friend WithEvents sbpPanel2 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A panel whose AutoSize is Spring shares the width left over after the other panels, while
    ''' Contents sizes the panel to its text. Under None the panel keeps its set Width.
    ''' </summary>
    Friend WithEvents sbpPanel3 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' PrintDocument raises PrintPage once per page. It stops after a page whose handler leaves
    ''' e.HasMorePages False, so a handler that never sets it prints a single page.
    ''' </summary>
    Friend WithEvents docPrinter As PrintDocument

#End Region

End Class
