Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test as the program runs: on the one thread that owns the windows, in a working folder
''' of its own holding CUSTOMER.INI, with the stand-in drive (or a bare line end the test answers
''' itself) linked there as COM1. It closes every message box the form shows, with the answer the
''' test queued or else the first button, and keeps what each one said.
''' </summary>
Public NotInheritable Class Harness
    Implements IDisposable

    Private Shared ReadOnly Work As New BlockingCollection(Of Action)
    Private Shared ReadOnly UiThread As Thread = StartUiThread()
    Private Shared ReadOnly Stubs As String = FindStubs()
    Private Shared Stuck As Boolean

    Public ReadOnly Folder As String
    Public Form As fclsFormMain
    Public ReadOnly Boxes As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly mobjWatches As New List(Of KeyValuePair(Of Func(Of Boolean), Action))
    Private ReadOnly mobjProcesses As New List(Of Process)
    Private ReadOnly mstrHome As String = Environment.CurrentDirectory
    Private WithEvents mtmrBoxes As New Windows.Forms.Timer With {.Interval = 50}

    Private Shared Function StartUiThread() As Thread
        Dim thdUi As New Thread(Sub()
                                    For Each actWork As Action In Work.GetConsumingEnumerable()
                                        actWork()
                                    Next
                                End Sub)
        thdUi.IsBackground = True
        thdUi.Start()
        Return thdUi
    End Function

    Private Shared Function FindStubs() As String
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(strDir, "stubs", "start-drive.sh"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
        Loop
        Return Path.Combine(strDir, "stubs")
    End Function

    ''' <summary>
    ''' Runs body with a new harness on the window thread, and cleans up after it.
    ''' </summary>
    Public Shared Sub Run(ByVal body As Action(Of Harness))
        If Stuck Then Throw New InvalidOperationException("An earlier test left the window thread stuck.")
        Dim excFailure As Exception = Nothing
        Dim evtDone As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Using h As New Harness()
                             body(h)
                         End Using
                     Catch ex As Exception
                         excFailure = ex
                     Finally
                         evtDone.Set()
                     End Try
                 End Sub)
        If Not evtDone.Wait(TimeSpan.FromMinutes(2)) Then
            Stuck = True
            Throw New TimeoutException("The test did not end within two minutes.")
        End If
        If excFailure IsNot Nothing Then ExceptionDispatchInfo.Capture(excFailure).Throw()
    End Sub

    Private Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "tordatec-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CUSTOMER.INI"), Path.Combine(Folder, "CUSTOMER.INI"))
        Environment.CurrentDirectory = Folder
        mtmrBoxes.Start()
    End Sub

    ''' <summary>
    ''' Sets the line type CUSTOMER.INI names: 0 for RS232, 1 for RS485.
    ''' </summary>
    Public Sub SetIniLine(ByVal strLine As String)
        Dim strIni As String = Path.Combine(Folder, "CUSTOMER.INI")
        Dim strType As String = "LINETYPE=" & If(strLine = "232", "0", "1")
        File.WriteAllText(strIni, File.ReadAllText(strIni).Replace("LINETYPE=0", strType).Replace("LINETYPE=1", strType))
    End Sub

    ''' <summary>
    ''' Makes the window as the program does and shows it, which runs Load.
    ''' </summary>
    Public Function Show() As fclsFormMain
        Form = New fclsFormMain()
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>
    ''' Starts the stand-in drive through stubs/start-drive.sh and waits until it listens.
    ''' </summary>
    Public Sub StartDrive(ByVal strFirmware As String, ByVal strLine As String, Optional ByVal strID As String = "01", Optional ByVal strVersion As String = "3")
        SetIniLine(strLine)
        Dim prcDrive As Process = Launch("bash", Path.Combine(Stubs, "start-drive.sh") & " " & strFirmware & " " & strLine & " " & strID & " " & strVersion)
        Dim strLineRead As String = prcDrive.StandardError.ReadLine()
        Assert.StartsWith("Drive ready", strLineRead)
    End Sub

    ''' <summary>
    ''' Links COM1 to a line end the test plays the unit on: each frame the program sends is handed
    ''' to answer, and what it returns (if anything) goes back on the line.
    ''' </summary>
    Public Sub StartPeer(ByVal strLine As String, ByVal answer As Func(Of String, String))
        SetIniLine(strLine)
        Launch("socat", "pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=PEER")
        Do Until File.Exists(Path.Combine(Folder, "PEER")) AndAlso File.Exists(Path.Combine(Folder, "COM1"))
            Thread.Sleep(20)
        Loop
        Dim stmPeer As New FileStream(Path.Combine(Folder, "PEER"), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim encLine As Text.Encoding = Text.Encoding.GetEncoding(28591)
        Dim thdPeer As New Thread(Sub()
                                      Dim bytBuffer(1023) As Byte
                                      Try
                                          Dim intCount As Integer = stmPeer.Read(bytBuffer, 0, bytBuffer.Length)
                                          Do While intCount > 0
                                              Dim strReply As String = answer(encLine.GetString(bytBuffer, 0, intCount))
                                              If strReply IsNot Nothing Then
                                                  Dim bytReply() As Byte = encLine.GetBytes(strReply)
                                                  stmPeer.Write(bytReply, 0, bytReply.Length)
                                                  stmPeer.Flush()
                                              End If
                                              intCount = stmPeer.Read(bytBuffer, 0, bytBuffer.Length)
                                          Loop
                                      Catch ex As IOException
                                      End Try
                                  End Sub)
        thdPeer.IsBackground = True
        thdPeer.Start()
    End Sub

    Private Function Launch(ByVal strFile As String, ByVal strArguments As String) As Process
        Dim psiStart As New ProcessStartInfo(strFile, strArguments) With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardError = True}
        psiStart.EnvironmentVariables("DRIVE_EXE") = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DriveStub.exe")
        Dim prcStarted As Process = Process.Start(psiStart)
        mobjProcesses.Add(prcStarted)
        Return prcStarted
    End Function

    ''' <summary>
    ''' Stops the drive or peer, as a unit that is switched off.
    ''' </summary>
    Public Sub StopLine()
        For Each prcLine As Process In mobjProcesses
            If Not prcLine.HasExited Then prcLine.Kill()
            prcLine.WaitForExit()
        Next
    End Sub

    ''' <summary>
    ''' Runs action once, on the first pump of the window thread where condition holds: the way a
    ''' test clicks while a handler that pumps messages (scan, monitor) is still running.
    ''' </summary>
    Public Sub [When](ByVal condition As Func(Of Boolean), ByVal action As Action)
        mobjWatches.Add(New KeyValuePair(Of Func(Of Boolean), Action)(condition, action))
    End Sub

    ''' <summary>
    ''' Answers the next showing of a file dialog as a person would: types the path into its file
    ''' name box and presses its Open or Save button.
    ''' </summary>
    Public Sub PickFile(ByVal dlgFile As FileDialog, ByVal strPath As String)
        Dim fldForm As FieldInfo = GetType(CommonDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance)
        [When](Function() CType(fldForm.GetValue(dlgFile), Form).Visible,
               Sub()
                   Dim cboName As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgFile), ComboBox)
                   Dim btnOpenSave As Button = CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgFile), Button)
                   ' Into the file's folder first, as a person picks it in the folder view.
                   Dim objView As Object = GetType(FileDialog).GetField("mwfFileView", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgFile)
                   objView.GetType().GetMethod("ChangeDirectory", {GetType(Object), GetType(String)}).Invoke(objView, {Nothing, Path.GetDirectoryName(strPath)})
                   cboName.Text = Path.GetFileName(strPath)
                   btnOpenSave.PerformClick()
               End Sub)
    End Sub

    ''' <summary>
    ''' Raises one of a control's events the way Windows Forms does, through its On method.
    ''' </summary>
    Public Shared Sub Raise(ByVal ctlTarget As Control, ByVal strEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & strEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlTarget, {e})
    End Sub

    Private Sub mtmrBoxes_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrBoxes.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If frmOpen.GetType().Name <> "MessageBoxForm" OrElse Not frmOpen.Visible Then Continue For
            Dim strText As String = CStr(frmOpen.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmOpen))
            Boxes.Add(frmOpen.Text & ": " & strText)
            If Answers.Count > 0 Then
                frmOpen.DialogResult = Answers.Dequeue()
            Else
                Select Case CType(frmOpen.GetType().GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmOpen), MessageBoxButtons)
                    Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel
                        frmOpen.DialogResult = DialogResult.Yes
                    Case Else
                        frmOpen.DialogResult = DialogResult.OK
                End Select
            End If
        Next
        For Each kvpWatch In mobjWatches.ToList()
            If kvpWatch.Key.Invoke() Then
                mobjWatches.Remove(kvpWatch)
                ' Posted, so that a message box the action opens is met by a later tick.
                Form.BeginInvoke(kvpWatch.Value)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mtmrBoxes.Stop()
        If Form IsNot Nothing Then Form.Dispose()
        StopLine()
        Environment.CurrentDirectory = mstrHome
        Directory.Delete(Folder, True)
    End Sub
End Class
