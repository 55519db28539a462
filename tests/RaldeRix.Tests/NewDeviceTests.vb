''' <summary>New devices: service network, search, initialisation and return (NewDevice, Serial.vb
''' CHANGE_SERVICE_NETWORK, JUMP_TO_SERVICE_NETWORK, JUMP_TO_OLD_NETWORK, RICERCA_ROUTER_NEW,
''' RICHIESTA_CAMBIO_NETWORK, RICHIESTA_INIZIALIZZAZIONE_DEVICE) against the stand-in's service
''' network on channel 11.</summary>
<Collection("Program")>
Public Class NewDeviceTests
    Implements IDisposable
    Private ReadOnly fx As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        fx = fixture
        fx.ResetProgram()
        fx.ResetModel()
        fx.Connect()
    End Sub

    ' Network_Data's search after the return and the way back must not outlive the test; the
    ' port is left closed as the start leaves it.
    Public Sub Dispose() Implements IDisposable.Dispose
        fx.ResetProgram()
        Threading.Thread.Sleep(500)
        fx.Disconnect()
        fx.AssertNothingLeft()
    End Sub

    ' Network_Data open on the main network, New Node clicked, the service network set.
    Private Sub OpenNewDevice()
        fx.Ui(Sub()
                 App.Network_Data.MdiParent = App.MainForm
                 App.Network_Data.Show()
                 App.Network_Data.Button9.PerformClick()
                 App.NewDevice.serviceChannel = 11
                 App.NewDevice.servicePanID = &HB0B
             End Sub)
    End Sub

    ' Search clicked: the sniffer goes to the service network and the devices there are listed.
    Private Sub Search()
        fx.Ui(Sub() App.NewDevice.Button2.PerformClick())
        Assert.True(fx.WaitFor(Function() App.NewDevice.Label2.Text.StartsWith("Devices found"), 20000))
    End Sub

    ' The list of found devices (on the UI thread only).
    Private Shared Function Rows() As DataRowCollection
        Return App.NewDevice.NewRouter.Tables("Device").Rows
    End Function

    Private Function ServiceNet() As Sniffer.RadioNetwork
        Return fx.Model.FindNetwork(Sniffer.SnifferModel.ServiceChannel, Sniffer.SnifferModel.ServicePanID)
    End Function

    Private Shared Function MacText(d As Sniffer.RadioDevice) As String
        Dim s As String = ""
        For i As Integer = 7 To 0 Step -1
            s &= d.MAC(i).ToString("X2")
        Next
        Return s
    End Function

    ' A 111 reply handled with RICHIESTA_CAMBIO_NETWORK, as a repeated or late reply would be.
    Private Sub Reply111(address As Integer)
        fx.Ui(Sub()
                 Dim sm As New RaldeRix.SerialPortManagerControl.MessageFromPC
                 sm.Adr = address : sm.Com = RaldeRix.Command.COMMAND_Change_Network : sm.Len = 4
                 sm.dataBuffer = New Byte() {15, 60, &H34, 255}
                 RaldeRix.SerialManager.SendSerialMessage(sm, 5000)
                 RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.RICHIESTA_CAMBIO_NETWORK
             End Sub)
        ' That reply sets IDLE and restarts TimerCheck: stop it before it ticks.
        Assert.True(fx.WaitFor(Function()
                                  If RaldeRix.Public_Data.Status <> RaldeRix.SystemStatus.IDLE Then Return False
                                  App.NewDevice.TimerCheck.Enabled = False
                                  Return True
                              End Function))
    End Sub

    <Fact>
    Public Sub ServiceNetworkIsStoredFromTheAssociateReply()
        OpenNewDevice()
        ' What the finder's service mode sends for the chosen network (CHANGE_SERVICE_NETWORK).
        fx.Ui(Sub()
                 Dim sm As New RaldeRix.SerialPortManagerControl.MessageFromPC
                 sm.Adr = 0 : sm.Com = RaldeRix.Command.COMMAND_Associate : sm.Len = 3
                 sm.dataBuffer = New Byte() {20, &H22, &H22}
                 RaldeRix.SerialManager.SendSerialMessage(sm, 5000)
                 RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.RICHIESTA_ASSOCIAZIONE
                 RaldeRix.Public_Data.SecondaryStatus = RaldeRix.SystemStatus.CHANGE_SERVICE_NETWORK
             End Sub)
        fx.AnswerMsgBox("Service Network is changed")
        Assert.Equal(20, fx.Ui(Function() App.NewDevice.serviceChannel))
        Assert.Equal(&H2222, fx.Ui(Function() App.NewDevice.servicePanID))
    End Sub

    <Fact>
    Public Sub SearchListsTheServiceNetworkDevices()
        OpenNewDevice()
        Search()
        Assert.Equal(11, fx.Model.Channel)
        Dim expected = ServiceNet().Devices.Select(Function(d) d.Address & "/" & MacText(d)).OrderBy(Function(s) s).ToList()
        Dim listed = fx.Ui(Function() Rows().Cast(Of DataRow)().Select(Function(r) r("Address") & "/" & r("MAC")).OrderBy(Function(s) s).ToList())
        Assert.Equal(expected, listed)
    End Sub

    <Fact>
    Public Sub InitialisingAnEnabledRowMovesItToTheMainNetworkAndReturns()
        OpenNewDevice()
        Search()
        Dim moved = ServiceNet().Devices(0), kept = ServiceNet().Devices(1)
        Dim states As New List(Of String)
        fx.Ui(Sub()
                 AddHandler App.NewDevice.NewRouter.Tables("Device").ColumnChanged,
                     Sub(s, e) If e.Column.ColumnName = "RequestStatus" Then states.Add(CStr(e.ProposedValue))
                 For Each r As DataRow In Rows()
                     r("Enabled") = (CInt(r("Address")) = moved.Address)
                 Next
                 App.NewDevice.Button3.PerformClick()
             End Sub)
        Assert.True(fx.WaitFor(Function() Not App.NewDevice.Visible AndAlso App.Network_Data.Enabled, 30000))
        Assert.Equal({"selection_received", "router_initialize_sent", "router_change_network_success!"}, states.ToArray())
        ' Moved to the main network; the disabled row's device stayed on the service network.
        Dim main = fx.Model.FindNetwork(15, &H1234)
        Assert.Contains(moved, main.Devices)
        Assert.Contains(kept, ServiceNet().Devices)
        Assert.True(fx.WaitFor(Function() fx.Model.Channel = 15 AndAlso fx.Model.PanID = &H1234))
        ' refreshList: Network_Data searches the main network again and finds the new device.
        Dim mac = MacText(moved)
        Assert.True(fx.WaitFor(Function() App.Network_Data.Router.Tables("Device").Select("MAC = '" & mac & "'").Length = 1, 60000))
    End Sub

    <Fact>
    Public Sub RepeatedSelectionReplyCannotMoveARowBackwards()
        OpenNewDevice()
        Search()
        fx.Ui(Sub()
                 Rows()(0)("Enabled") = True
                 Rows()(0)("RequestStatus") = "router_initialize_sent"
             End Sub)
        Reply111(CInt(fx.Ui(Function() Rows()(0)("Address"))))
        Assert.Equal("router_initialize_sent", fx.Ui(Function() CStr(Rows()(0)("RequestStatus"))))
    End Sub

    <Fact>
    Public Sub DisabledRowIsLeftAlone()
        OpenNewDevice()
        Search()
        Reply111(CInt(fx.Ui(Function() Rows()(0)("Address"))))
        Assert.Equal("", fx.Ui(Function() CStr(Rows()(0)("RequestStatus"))))
        ' Initialise with no row enabled: nothing is sent to a device, the window just returns.
        Dim before = fx.Link.Received.Count
        fx.Ui(Sub() App.NewDevice.Button3.PerformClick())
        Assert.True(fx.WaitFor(Function() Not App.NewDevice.Visible))
        Assert.False(fx.Ui(Function() App.ProgressForm.Visible))
        SyncLock fx.Link.Received
            Assert.True(fx.Link.Received.Skip(before).All(Function(b) b(0) = 0))
        End SyncLock
    End Sub
End Class
