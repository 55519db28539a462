''' <summary>
''' Drives the program's network finder, network creation and automatic scan windows through their
''' buttons and checks the results against the sniffer model and the frames the sniffer received.
''' The shared ProgramFixture runs all UI work on the program's thread through Ui. Actions that open
''' a message box or another window are posted with Later, so the test thread stays free to wait for
''' that window and answer it. Search and AssertJoined hold the click sequences and end checks that
''' several tests share.
''' </summary>
<Collection("Program")>
Public Class NetworkFinderTests
    Implements IDisposable
    ''' <summary>
    ''' The fixture is shared by every test in the "Program" collection, so each test starts by
    ''' resetting the program and the model and ends by checking that nothing was left open.
    ''' </summary>
    Private ReadOnly f As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        f = fixture
        f.ResetProgram()
        f.ResetModel()
        f.Connect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.AssertNothingLeft()
    End Sub

    Private Sub Later(ByVal a As Action)
        ' BeginInvoke queues the action without waiting, so a click that blocks until its window
        ' or message box closes does not hold up the test thread.
        f.Ui(Function() App.MainForm).BeginInvoke(a)
    End Sub

    ''' <summary>From the launcher: Search, tick the given Finder_Option items, OK; waits for the end.</summary>
    Private Sub Search(ByVal ParamArray items() As Integer)
        f.Ui(Sub()
                 App.Connect_Form.btn_shostart.PerformClick()
                 App.Start_Point.Button1.PerformClick()
             End Sub)
        Later(Sub() App.Network_Finder.Button1.PerformClick())
        Assert.True(f.WaitFor(Function() App.Finder_Option.Visible))
        f.Ui(Sub()
                 For i As Integer = 0 To App.Finder_Option.ChannelList.Items.Count - 1
                     App.Finder_Option.ChannelList.SetItemChecked(i, items.Contains(i))
                 Next
                 App.Finder_Option.DurationList.SelectedIndex = 0
                 App.Finder_Option.Button1.PerformClick()
             End Sub)
        ' Waits up to 30 s, because the search scans each ticked channel in turn.
        Assert.True(f.WaitFor(Function() App.Network_Finder.info_message.Text = "Search is over", 30000))
    End Sub

    Private Function Listed() As String()
        ' Each row gives "channel/PanID" in table order, for example "20/2222".
        Return f.Ui(Function() App.Network_Finder.NetTable.Tables("Network").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Channel") & "/" & r("PanID"))).ToArray())
    End Function

    <Fact>
    Public Sub FinderListsTheNetworksOnTheChosenChannels()
        ' The sniffer thread appends to Received, so it is cleared and copied only under its lock.
        SyncLock f.Link.Received
            f.Link.Received.Clear()
        End SyncLock
        Search(1, 5, 6)     ' channels 11, 15, 16
        Dim expected As New List(Of String)
        For Each ch As Integer In {11, 15, 16}
            For Each n As Sniffer.RadioNetwork In f.Model.NetworksOn(ch)
                expected.Add(ch & "/" & n.PanID.ToString("X4"))
            Next
        Next
        ' The expected order is by channel first and then the model's order on that channel, so a
        ' table that lists the rows in another order fails.
        Assert.Equal(expected.ToArray(), Listed())
        f.Ui(Sub()
                 Assert.Equal("Network Found = " & expected.Count, App.Network_Finder.Label3.Text)
                 ' With three channels ticked, the progress bar counts one step per channel and
                 ' ends at 3 of 3.
                 Assert.Equal(3, App.Network_Finder.progress.Value)
                 Assert.Equal(3, App.Network_Finder.progress.Maximum)
                 Assert.Equal(CInt(RaldeRix.SystemStatus.IDLE), RaldeRix.Public_Data.Status)
             End Sub)
        ' 99 first, then one 48 per channel with the scan time of the first duration (8)
        Dim sent As List(Of Byte())
        SyncLock f.Link.Received
            sent = f.Link.Received.ToList()
        End SyncLock
        Assert.Equal(New Byte() {0, 99, 0}, sent(0))
        ' The fourth byte is the scanned channel and the last is the scan time, matching 11, 15
        ' and 16 in the order they were ticked.
        Assert.Equal(New Byte() {0, 48, 2, 11, 8}, sent(1))
        Assert.Equal(New Byte() {0, 48, 2, 15, 8}, sent(2))
        Assert.Equal(New Byte() {0, 48, 2, 16, 8}, sent(3))
    End Sub

    <Fact>
    Public Sub JoiningTheSelectedNetworkOpensNetworkData()
        Search(10)          ' channel 20
        Assert.Equal({"20/2222"}, Listed())
        Later(Sub()
                  App.Network_Finder.DataGridView1.Rows(0).Selected = True
                  App.Network_Finder.Button2.PerformClick()
              End Sub)
        f.AnswerMsgBox("Connection Success!")
        AssertJoined(20, "2222")
    End Sub

    <Fact>
    Public Sub ConnectWithoutSelectedRowIsTold()
        f.Ui(Sub()
                 App.Connect_Form.btn_shostart.PerformClick()
                 App.Start_Point.Button1.PerformClick()
             End Sub)
        Later(Sub() App.Network_Finder.Button2.PerformClick())
        f.AnswerMsgBox("Select a network")
        ' Status stays IDLE because the warning stops the join before anything is sent.
        Assert.Equal(CInt(RaldeRix.SystemStatus.IDLE), f.Ui(Function() RaldeRix.Public_Data.Status))
    End Sub

    <Fact>
    Public Sub CreateNetUsesTheUsersChannelAndPanID()
        Later(Sub()
                  App.Connect_Form.btn_shostart.PerformClick()
                  App.Start_Point.Button2.PerformClick()
                  App.CreateNet.Channel.Value = 22
                  App.CreateNet.PanID.Value = &HABCD
                  App.CreateNet.Button1.PerformClick()
              End Sub)
        f.AnswerMsgBox("Connection Success!")
        AssertJoined(22, "ABCD")
    End Sub

    <Fact>
    Public Sub AutoScanCreatesTheNetworkOnTheQuietestChannel()
        ' Only channels 12 to 26 compete, and the strict < keeps the lower channel on a tie.
        Dim quiet As Integer = 12
        For ch As Integer = 13 To 26
            If f.Model.Energy(ch) < f.Model.Energy(quiet) Then quiet = ch
        Next
        f.Ui(Sub()
                 App.Connect_Form.btn_shostart.PerformClick()
                 App.Start_Point.Button3.PerformClick()
                 App.AutoScan.Button1.PerformClick()
             End Sub)
        ' The status changes to the association request only after the energy scan of all 15
        ' channels is done.
        Assert.True(f.WaitFor(Function() RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.RICHIESTA_ASSOCIAZIONE, 30000))
        f.Ui(Sub()
                 Assert.Equal(15, App.AutoScan.ListBox1.Items.Count)
                 For ch As Integer = 12 To 26
                     ' ChannelValue is indexed from channel 12, so index 0 holds the energy of
                     ' channel 12.
                     Assert.Equal(f.Model.Energy(ch), App.AutoScan.ChannelValue(ch - 12))
                 Next
             End Sub)
        f.AnswerMsgBox("Connection Success!")
        Assert.True(f.WaitFor(Function() RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.IDLE And App.Network_Data.Visible))
        Assert.Equal(quiet, f.Model.Channel)
        Assert.Equal("Channel: " & quiet, f.Ui(Function() App.MainForm.Info_Channel.Text))
        Assert.False(f.Ui(Function() App.AutoScan.Visible))
    End Sub

    Private Sub AssertJoined(ByVal channel As Integer, ByVal pan As String)
        ' Polls until the program is idle and shows the new channel, because the join reply is
        ' handled asynchronously.
        Assert.True(f.WaitFor(Function() RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.IDLE And App.MainForm.Info_Channel.Text = "Channel: " & channel))
        Assert.Equal(channel, f.Model.Channel)
        f.Ui(Sub()
                 Assert.Equal("PanID: 0x" & pan, App.MainForm.info_PanID.Text)
                 Assert.True(App.Network_Data.Visible And App.Network_Data.MdiParent Is App.MainForm)
                 Assert.False(App.Network_Finder.Visible Or App.CreateNet.Visible)
             End Sub)
    End Sub

    ''' <summary>
    ''' Must be called on the UI thread; it leaves no item ticked, so each test ticks exactly what
    ''' it needs.
    ''' </summary>
    Private Function Fresh() As RaldeRix.Finder_Option
        Dim o As RaldeRix.Finder_Option = App.Finder_Option
        o.Show()
        For i As Integer = 0 To o.ChannelList.Items.Count - 1
            o.ChannelList.SetItemChecked(i, False)
        Next
        Return o
    End Function

    <Fact>
    Public Sub FinderOptionMapsChannelsAndDuration()
        f.Ui(Sub()
                 Dim o As RaldeRix.Finder_Option = Fresh()
                 o.ChannelList.SetItemChecked(2, True)     ' Channel 12
                 o.ChannelList.SetItemChecked(10, True)    ' Channel 20
                 o.DurationList.SelectedIndex = 2          ' 16 sec.
                 o.Button1.PerformClick()
                 ' Ticked indices 2 and 10 map to channels 12 and 20.
                 Assert.Equal({12, 20}, RaldeRix.Public_Data.AvailableChannel)
                 Assert.Equal(10, RaldeRix.Public_Data.TimeToScan)
             End Sub)
    End Sub

    <Fact>
    Public Sub FinderOptionAllChannelTicksAndStoresEveryChannel()
        f.Ui(Sub()
                 Dim o As RaldeRix.Finder_Option = Fresh()
                 o.ChannelList.SetItemChecked(0, True)
                 o.ChannelList.SelectedIndex = 0
                 ' Ticking and selecting item 0 ticks all 17 items, but the stored list holds only
                 ' the 16 channels from 11 to 26.
                 Assert.Equal(17, o.ChannelList.CheckedIndices.Count)
                 o.Button1.PerformClick()
                 Assert.Equal(Enumerable.Range(11, 16).ToArray(), RaldeRix.Public_Data.AvailableChannel)
             End Sub)
    End Sub

    <Fact>
    Public Sub FinderOptionWithoutChannelIsTold()
        ' Posted with Later because the warning box blocks the click until it is answered.
        Later(Sub() Fresh().Button1.PerformClick())
        f.AnswerMsgBox("No channel selected")
        f.Ui(Sub()
                 Assert.True(App.Finder_Option.Visible)
                 ' The options window stays open after the warning, so it is closed here and later
                 ' tests do not find it.
                 App.Finder_Option.Close()
             End Sub)
    End Sub
End Class
