''' <summary>
''' Drives the program's connect window, status bar, communication log and about box, and checks
''' what each of them shows. The constructor resets the program before every test, and Dispose asks
''' ProgramFixture to assert that nothing is left over, so each test starts clean and must also end
''' clean. Work on forms runs through the fixture's Ui calls. A click that opens a modal message box
''' goes through Later instead, so the test thread stays free to answer that box with AnswerMsgBox.
''' </summary>
<Collection("Program")>
Public Class ConnectTests
    Implements IDisposable
    Private ReadOnly f As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        f = fixture
        f.ResetProgram()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.AssertNothingLeft()
    End Sub

    ''' <summary>Runs a click that opens a modal box without waiting for it.</summary>
    Private Sub Later(ByVal a As Action)
        ' Ui fetches the main form, and BeginInvoke posts the action to that form's message loop
        ' and returns at once, so the caller can go on to answer the box that the action opens.
        f.Ui(Function() App.MainForm).BeginInvoke(a)
    End Sub

    <Fact>
    Public Sub ConnectFillsStatusBarAndShowsLauncherAndLog()
        ' Disconnects only when a port is still open, so Connect starts from a closed port
        ' whatever an earlier test left behind.
        If f.Ui(Function() RaldeRix.Serial.SerialManager.SerialPortIsOpen) Then f.Disconnect()
        f.ResetModel()
        f.Connect()
        Dim mac As String = "MAC: "
        ' The MAC bytes are listed from index 7 down to 0, each as two upper-case hex digits after
        ' a space; bytes 0..7 holding 01..08 give "MAC:  08 07 06 05 04 03 02 01", with two spaces
        ' after the colon because the prefix already ends in one.
        For i As Integer = 7 To 0 Step -1
            mac &= " " & f.Model.MAC(i).ToString("X2")
        Next
        f.Ui(Sub()
                 Assert.Equal("Connected on " & f.PortName, App.MainForm.status_Stato.Text)
                 Assert.Equal(mac, App.MainForm.info_MAC.Text)
                 Assert.Equal("Firmware: 2.1.7", App.MainForm.info_Firmware.Text)
                 Assert.Equal("Channel: 15", App.MainForm.Info_Channel.Text)
                 Assert.Equal("PanID: 0x1234", App.MainForm.info_PanID.Text)
                 Assert.Equal(FormWindowState.Minimized, App.Connect_Form.WindowState)
                 Assert.False(App.Connect_Form.btn_Connect.Enabled)
                 Assert.True(App.CommLog.Visible And App.Start_Point.Visible)
                 Assert.Contains("-> Sniffer status request", App.CommLog.RichTextBox1.Text)
                 ' the launcher comes back from the Connect window
                 App.Start_Point.Close()
                 App.Connect_Form.btn_shostart.PerformClick()
                 Assert.True(App.Start_Point.Visible And App.Start_Point.MdiParent Is App.MainForm)
             End Sub)
    End Sub

    <Fact>
    Public Sub DisconnectClosesPortAndResetsWindow()
        f.Connect()
        f.Ui(Sub() App.Connect_Form.btn_Disconnect.PerformClick())
        f.Ui(Sub()
                 Assert.False(RaldeRix.Serial.SerialManager.SerialPortIsOpen)
                 AssertReset()
             End Sub)
    End Sub

    <Fact>
    Public Sub SnifferTimeoutClosesPortAndResetsConnectWindow()
        f.Connect()
        ' Silent stays set for the whole Try, and the Finally clears it even when an assertion
        ' fails, so later tests in the collection do not inherit a quiet link.
        f.Link.Silent = True
        Try
            f.Ui(Sub()
                     App.Connect_Form.btn_shostart.PerformClick()
                     App.Start_Point.Button2.PerformClick()
                     App.CreateNet.Button1.PerformClick()
                 End Sub)
            ' a frame from another device does not stand for the awaited reply
            f.Inject(New Sniffer.SnifferReply With {.Adr = 5, .Com = 76, .Data = New Byte() {1}})
            ' Gives the box an explicit 10 000 ms to appear, because it only comes after the
            ' program stops waiting for the reply.
            f.AnswerMsgBox("Sniffer Timeout", timeoutMs:=10000)
            Assert.True(f.WaitFor(Function() App.Connect_Form.btn_Connect.Enabled, 3000))
            f.Ui(Sub()
                     Assert.False(RaldeRix.Serial.SerialManager.SerialPortIsOpen)
                     Assert.Equal(CInt(RaldeRix.SystemStatus.IDLE), RaldeRix.Public_Data.Status)
                     AssertReset()
                 End Sub)
        Finally
            f.Link.Silent = False
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the disconnect test and the timeout test: both paths must leave the status bar,
    ''' the MAC field and the connect window's buttons as they are with no connection. Callers run
    ''' it inside Ui, on the UI thread.
    ''' </summary>
    Private Sub AssertReset()
        Assert.Equal("Ready", App.MainForm.status_Stato.Text)
        Assert.Equal("", App.MainForm.info_MAC.Text)
        Assert.Equal(FormWindowState.Normal, App.Connect_Form.WindowState)
        Assert.True(App.Connect_Form.btn_Connect.Enabled And App.Connect_Form.ListBox1.Enabled)
        Assert.False(App.Connect_Form.btn_Disconnect.Enabled Or App.Connect_Form.btn_shostart.Enabled)
    End Sub

    <Fact>
    Public Sub ConnectWithoutPortOrWithBadPortIsTold()
        If f.Ui(Function() RaldeRix.Serial.SerialManager.SerialPortIsOpen) Then f.Disconnect()
        Later(Sub()
                  ' An index of -1 clears the selection, so the click meets the case with no port
                  ' chosen.
                  App.Connect_Form.ListBox1.SelectedIndex = -1
                  App.Connect_Form.btn_Connect.PerformClick()
              End Sub)
        f.AnswerMsgBox("Select the serial port")
        Later(Sub()
                  ' A port name that cannot be opened is added and selected, and it is removed
                  ' again at the end so the list is left as it was found.
                  App.Connect_Form.ListBox1.Items.Add("/dev/ttyS-none")
                  App.Connect_Form.ListBox1.SelectedItem = "/dev/ttyS-none"
                  App.Connect_Form.btn_Connect.PerformClick()
              End Sub)
        f.AnswerMsgBox("cannot be opened")
        f.Ui(Sub()
                 Assert.False(RaldeRix.Serial.SerialManager.SerialPortIsOpen)
                 Assert.Equal(CInt(RaldeRix.SystemStatus.IDLE), RaldeRix.Public_Data.Status)
                 App.Connect_Form.ListBox1.Items.Remove("/dev/ttyS-none")
             End Sub)
    End Sub

    <Fact>
    Public Sub AddNormalStringAppendsColouredLine()
        f.Ui(Sub()
                 Dim box As RichTextBox = App.CommLog.RichTextBox1
                 App.CommLog.AddNormalString("first line", Color.Blue)
                 App.CommLog.AddNormalString("<- red line", Color.Red)
                 ' Trimming the trailing CR and LF and then splitting on LF makes the last element
                 ' the last line written, whether the box ends its lines with LF or with CRLF.
                 Dim lines() As String = box.Text.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf)
                 Assert.Equal("<- red line", lines(lines.Length - 1).TrimEnd(ControlChars.Cr))
                 ' Selecting three characters starting one past the line start reads the colour
                 ' from inside the text, away from the boundary with the previous line.
                 box.Select(box.Text.LastIndexOf("<- red line") + 1, 3)
                 Assert.Equal(Color.Red.ToArgb(), box.SelectionColor.ToArgb())
                 box.Select(box.Text.LastIndexOf("first line") + 1, 3)
                 Assert.Equal(Color.Blue.ToArgb(), box.SelectionColor.ToArgb())
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutStaysUntilClosedByUser()
        Later(Sub() App.MainForm.ToolStripButton1.PerformClick())
        Assert.True(f.WaitFor(Function() App.SplashScreen1.Visible))
        ' Waiting 3.5 s before the check shows that the box does not close by itself within that
        ' time.
        Thread.Sleep(3500)
        f.Ui(Sub()
                 Assert.True(App.SplashScreen1.Visible)
                 Assert.Contains("RaldeRix", App.SplashScreen1.ApplicationTitle.Text)
                 Assert.StartsWith("Version ", App.SplashScreen1.Version.Text)
                 App.SplashScreen1.Button1.PerformClick()
             End Sub)
        Assert.True(f.WaitFor(Function() Not App.SplashScreen1.Visible, 3000))
    End Sub
End Class
