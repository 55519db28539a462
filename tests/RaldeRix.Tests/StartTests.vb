''' <summary>
''' xUnit tests that drive the running program on its UI thread through the shared "Program"
''' fixture. The fixture checks after each test that nothing is left behind. The status test opens
''' the fixture's port and subscribes to received packets. It then sends an info request and waits
''' for a reply or a timeout. It cleans up and then checks the reply's command, channel byte and
''' eight MAC bytes against the fixture model.
''' </summary>
<Collection("Program")>
Public Class StartTests
    Implements IDisposable
    Private ReadOnly f As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        f = fixture
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds a new instance for each test, so this leftover check runs after every test.
        f.AssertNothingLeft()
    End Sub

    <Fact>
    Public Sub StartShowsConnectWindowInMainForm()
        ' And does not short-circuit, so both the parent and the visibility are read.
        Assert.True(f.Ui(Function() App.Connect_Form.MdiParent Is App.MainForm And App.Connect_Form.Visible))
        Assert.True(f.Ui(Function() RaldeRix.Serial.SerialManager IsNot Nothing))
    End Sub

    <Fact>
    Public Sub StatusRequestComesBackWithSniffersMacAndChannel()
        ' The result records whether this call opened the port, so the cleanup below closes it
        ' only in that case.
        Dim opened As Boolean = f.Ui(Function() RaldeRix.Serial.SerialManager.StartAtSerialPorts(f.PortName))
        Dim got As RaldeRix.SerialPortManagerControl.MessageFromSerial = Nothing
        Dim done As New ManualResetEvent(False)
        Dim handler As RaldeRix.SerialPortManagerControl.ReceivedPackedEventHandler =
            Sub(m, timeout)
                ' A timeout still releases the wait but leaves got as Nothing.
                If Not timeout Then got = m
                done.Set()
            End Sub
        f.Ui(Sub()
                 AddHandler RaldeRix.Serial.SerialManager.ReceivedPacked, handler
                 Dim sm As New RaldeRix.SerialPortManagerControl.MessageFromPC
                 sm.Adr = 0 : sm.Com = RaldeRix.Command.COMMAND_InfoMicroRadio : sm.Len = 0
                 RaldeRix.Serial.SerialManager.SendSerialMessage(sm, 5000)
             End Sub)
        ' Waiting 6000 ms, longer than the 5000 ms send timeout, lets the timeout callback arrive
        ' first.
        Assert.True(done.WaitOne(6000))
        ' The handler is removed and the port closed before the reply asserts, so a failing reply
        ' check still leaves nothing behind.
        f.Ui(Sub()
                 RemoveHandler RaldeRix.Serial.SerialManager.ReceivedPacked, handler
                 If opened Then RaldeRix.Serial.SerialManager.StopAndClosePort()
             End Sub)
        Assert.Equal(33, got.Com)
        ' The reply carries the channel in byte 13 and the MAC in bytes 0 to 7.
        Assert.Equal(f.Model.Channel, CInt(got.dataBuffer(13)))
        For i As Integer = 0 To 7
            Assert.Equal(f.Model.Mac(i), got.dataBuffer(i))
        Next
    End Sub
End Class
