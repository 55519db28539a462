' Network_Data against the stand-in's main network: masters 1 (Zone A, terminal) and 4 (Zone B),
' slaves 2, 3 and 5, plain router 6, silent device 7.
<Collection("Program")>
Public Class NetworkDataTests
    Implements IDisposable
    Private ReadOnly fx As ProgramFixture

    ' The program's default form instances (use on its UI thread only).
    Private Shared ReadOnly Property F As RaldeRix.My.MyProject.MyForms
        Get
            Return RaldeRix.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' VB names ignore case, so inside this constructor f is the parameter and hides the shared
    ''' property F. The constructor does not reset anything; each test calls OpenAndSearch or
    ''' ResetProgram itself.
    ''' </summary>
    Public Sub New(f As ProgramFixture)
        fx = f
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.AssertNothingLeft()
    End Sub

    ' Opens the window as Serial.vb's AGGIORNA_INFO_SNIFFER does and runs Start Search to its end.
    Private Sub OpenAndSearch(Optional prepare As Action(Of Sniffer.SnifferModel) = Nothing)
        ' The order is reset, then model changes, then Connect. The prepare action runs on the
        ' locked model before the connection, so the program meets the changed devices from its
        ' first request.
        fx.ResetProgram()
        fx.ResetModel()
        If prepare IsNot Nothing Then
            SyncLock fx.Model
                prepare(fx.Model)
            End SyncLock
        End If
        fx.Connect()
        fx.Ui(Sub()
                  F.Network_Data.MdiParent = F.MainForm
                  F.Network_Data.Show()
                  ' Button5 is Start Search; the search test later checks that its caption is back
                  ' to "&Start Search".
                  F.Network_Data.Button5.PerformClick()
              End Sub)
        WaitReady()
    End Sub

    Private Sub WaitReady()
        ' Label3 reading "Data ready" marks the end of the search; the wait allows up to 60 s.
        Assert.True(fx.WaitFor(Function() F.Network_Data.Label3.Text = "Data ready", 60000))
    End Sub

    Private Function Dev(a As Integer) As Sniffer.RadioDevice
        SyncLock fx.Model
            ' Looks only in the first network of the model, and holds the model's lock like every
            ' other model access in these tests.
            Return fx.Model.Networks(0).Find(a)
        End SyncLock
    End Function

    Private Function Cell(address As Integer, col As String) As String
        ' Takes the first row with that ADDRESS. When there is none, indexing the empty result
        ' throws and the test fails.
        Return fx.Ui(Function() CStr(F.Network_Data.Router.Tables("Device").Select("ADDRESS = " & address)(0)(col)))
    End Function

    ' "address=value" for every row, in table order.
    Private Function Column(col As String) As String
        Return fx.Ui(Function()
                         Dim s As String = ""
                         For Each r As DataRow In F.Network_Data.Router.Tables("Device").Rows
                             ' For example "1=Master;2=Slave;": every pair ends in ";", the last
                             ' one included.
                             s &= r("ADDRESS") & "=" & CStr(r(col)) & ";"
                         Next
                         Return s
                     End Function)
    End Function

    ' Zones as "zone{child{grandchild}|child}|zone{...}".
    Private Function TreeText() As String
        Return fx.Ui(Function() Nodes(F.Network_Data.TreeView1.Nodes))
    End Function

    ''' <summary>
    ''' Recurses depth-first: a node's children go in braces after its text, and siblings are joined
    ''' with "|". A node with no children adds nothing after its text.
    ''' </summary>
    Private Shared Function Nodes(c As TreeNodeCollection) As String
        Dim l As New List(Of String)
        For Each n As TreeNode In c
            l.Add(n.Text & If(n.Nodes.Count > 0, "{" & Nodes(n.Nodes) & "}", ""))
        Next
        Return String.Join("|", l)
    End Function

    Private Function SentCount() As Integer
        SyncLock fx.Link.Received
            Return fx.Link.Received.Count
        End SyncLock
    End Function

    ' Frames the stand-in received since mark: Adr, Com, Len, data.
    Private Function Sent(mark As Integer, Optional adr As Integer = -1, Optional com As Integer = -1) As List(Of Byte())
        Dim l As New List(Of Byte())
        SyncLock fx.Link.Received
            For i As Integer = mark To fx.Link.Received.Count - 1
                Dim b() As Byte = fx.Link.Received(i)
                If (adr < 0 OrElse b(0) = adr) AndAlso (com < 0 OrElse b(1) = com) Then l.Add(b)
            Next
        End SyncLock
        Return l
    End Function

    ' Raises a control's event the way Windows Forms does (its protected On... method).
    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        ' GetMethod matches the argument type e.GetType() exactly, so e must have the type the
        ' protected method is declared with (DragEventArgs for OnDragDrop, for instance), or the
        ' lookup returns Nothing.
        c.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {e.GetType()}, Nothing).Invoke(c, New Object() {e})
    End Sub

    Private Shared Function Drop(c As Control, text As String) As DragEventArgs
        ' The drop carries the text at point 0,0, with no key state, Copy and Move allowed, and
        ' Move as the effect.
        Dim e As New DragEventArgs(New DataObject(DataFormats.Text, text), 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.Move)
        Raise(c, "OnDragDrop", e)
        Return e
    End Function

    ' What DataGridView1_MouseMove puts on a drag from the grid.
    Private Shared Function Payload(address As Integer, Optional sh As String = Nothing) As String
        Dim r As DataRow = F.Network_Data.Router.Tables("Device").Select("ADDRESS = " & address)(0)
        ' Builds "MAC,ADDRESS,zone,name,short". When sh is given it replaces the row's SHORT,
        ' which is how BuildZone("XYZ") drops slave 2 carrying a short address that is not hex.
        Return r("MAC") & "," & r("ADDRESS") & "," & r("ZonaIdronica") & "," & r("NomeEsteso") & "," & If(sh, CStr(r("SHORT")))
    End Function

    Private Shared Function Node(address As Integer) As TreeNode
        ' Nodes are found by a key equal to the address text, searching every level; the first
        ' match is used.
        Return F.Network_Data.TreeView1.Nodes.Find(CStr(address), True)(0)
    End Function

    ' Clicks a button whose handler runs a file dialog and answers the dialog with path.
    Private Sub ClickWithFile(b As Func(Of Button), title As String, path As String)
        ' The click is posted, so the Ui call returns while the file dialog is open, and the wait
        ' below then fills the dialog from the test thread.
        fx.Ui(Sub() b().BeginInvoke(New MethodInvoker(Sub() b().PerformClick())))
        Assert.True(fx.WaitFor(Function()
                                   For Each frm As Form In Application.OpenForms
                                       If frm.Text = title AndAlso frm.Visible Then
                                           ' The dialog's file name box is taken to be the
                                           ' editable DropDown ComboBox. The exact type check
                                           ' skips subclasses of ComboBox.
                                           Dim combo As ComboBox = Find(Of ComboBox)(frm, Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown)
                                           combo.Text = path
                                           ' Button text is compared with the & mnemonic marker
                                           ' removed, so the match works for either Save or Open.
                                           Find(Of Button)(frm, Function(x) x.Text.Replace("&", "") = "Save" OrElse x.Text.Replace("&", "") = "Open").PerformClick()
                                           Return True
                                       End If
                                   Next
                                   Return False
                               End Function))
        ' Waits for the dialog to close, so the save or the load has run before the caller goes
        ' on.
        Assert.True(fx.WaitFor(Function() Application.OpenForms.Cast(Of Form)().All(Function(x) x.Text <> title OrElse Not x.Visible)))
    End Sub

    ''' <summary>
    ''' Searches c's descendants depth-first, not c itself, and returns Nothing when no control
    ''' matches.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(c As Control, ok As Func(Of T, Boolean)) As T
        For Each x As Control In c.Controls
            If TypeOf x Is T AndAlso ok(CType(x, T)) Then Return CType(x, T)
            Dim y As T = Find(Of T)(x, ok)
            If y IsNot Nothing Then Return y
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The expected tree after a clean search. The double space after "Slave" is part of the node
    ''' text.
    ''' </summary>
    Private Const Found As String = "Idronic Zone: Zone A{Master 1: Living{Terminal}|Slave  2: Kitchen|Slave  3: Bath}|Idronic Zone: Zone B{Master 4: Office|Slave  5: Store}"

    <Fact>
    Public Sub SearchListsTheDevicesBuildsTheTreeAndGivesUpOnTheSilentOne()
        fx.ResetProgram()
        ' The mark is taken before OpenAndSearch, so the counts below include every frame sent by
        ' the connect and the search.
        Dim mark As Integer = SentCount()
        OpenAndSearch()
        Assert.Equal("1=Master;2=Slave;3=Slave;4=Master;5=Slave;6=Router;7=Router;", Column("TYPE"))
        Assert.Equal("Living", Cell(1, "NomeEsteso"))
        Assert.Equal("Zone B", Cell(5, "ZonaIdronica"))
        Assert.Equal(Found, TreeText())
        ' The sniffer's table was reset first; the silent device was asked three times, then Error.
        Assert.Equal(1, Sent(mark, 0, 50).Count)
        Assert.Equal(3, Sent(mark, 7, 78).Count)
        Assert.Equal("1=Read;2=Read;3=Read;4=Read;5=Read;6=Read;7=Error;", Column("Status"))
        ' The caption is back to its idle text, so the search has ended.
        Assert.Equal("&Start Search", fx.Ui(Function() F.Network_Data.Button5.Text))
        ' Back closes the window.
        fx.Ui(Sub() F.Network_Data.Button8.PerformClick())
        ' The window counts as closed when no MDI child of the main form has the name
        ' Network_Data.
        Assert.False(fx.Ui(Function() F.MainForm.MdiChildren.Any(Function(x) x.Name = "Network_Data")))
    End Sub

    <Fact>
    Public Sub LinkTestWritesEachDevicesLinkAndMarksTheSilentOne()
        OpenAndSearch()
        SyncLock fx.Model
            ' Links are set only for devices 1 to 6; device 7 gives no answer, so its cell shows
            ' "???".
            For a As Integer = 1 To 6
                Dev(a).Link = 150 + a
            Next
        End SyncLock
        fx.Ui(Sub() F.Network_Data.Button13.PerformClick())
        WaitReady()
        Assert.Equal("1=151;2=152;3=153;4=154;5=155;6=156;7=???;", Column("Link"))
        Assert.Equal("Error", Cell(7, "Status"))
    End Sub

    <Fact>
    Public Sub SaveThenLoadGivesTheSameRowsAndTree()
        OpenAndSearch()
        Dim cols() As String = {"MAC", "SHORT", "TYPE", "Dominio", "ZonaIdronica", "NomeEsteso", "s1", "AddressMaster", "Status"}
        ' A snapshot of nine columns joined into one string, compared again after the load.
        Dim before As String = String.Join("/", cols.Select(Function(c) Column(c)))
        ' A fresh file name in the temp folder keeps runs apart; the file is deleted at the end of
        ' the test.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "rx" & Guid.NewGuid().ToString("N") & ".cfg")
        ClickWithFile(Function() F.Network_Data.Button10, "Save configuration as", path)
        Assert.True(fx.WaitFor(Function() IO.File.Exists(path)))
        fx.Ui(Sub()
                  ' Emptying the table and the tree first means the load alone must rebuild both.
                  F.Network_Data.Router.Tables("Device").Clear()
                  F.Network_Data.TreeView1.Nodes.Clear()
              End Sub)
        ClickWithFile(Function() F.Network_Data.Button11, "Load configuration", path)
        Assert.Equal(before, String.Join("/", cols.Select(Function(c) Column(c))))
        Assert.Equal(Found, TreeText())
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub SelectingADeviceShowsItsProperties()
        OpenAndSearch()
        ' Joins the property panel's fields in a fixed order: name, zone, address, MAC, short,
        ' software release, ComboBox1 and time.
        Dim props As Func(Of String) = Function() fx.Ui(Function()
                                                            Dim n As RaldeRix.Network_Data = F.Network_Data
                                                            Return String.Join("|", n.property_name.Text, n.Property_ZoneName.Text, n.property_Address.Text, n.property_mac.Text, n.property_short.Text, n.property_softrel.Text, n.ComboBox1.Text, n.property_time.Text)
                                                        End Function)
        fx.Ui(Sub() F.Network_Data.TreeView1.SelectedNode = Node(1))
        Assert.Equal("Living|Zone A|1|000D6F0030201001|1030|1.2.1|false|0", props())
        ' Grid row 4 is device 5. Moving the grid's current cell there must update the panel just
        ' as selecting a tree node does.
        fx.Ui(Sub() F.Network_Data.Data1.CurrentCell = F.Network_Data.Data1.Rows(4).Cells(0))
        Assert.Equal("Store|Zone B|5|000D6F0030201005|50DC|1.2.5|false|0", props())
    End Sub

    <Fact>
    Public Sub UpdateTreeAddsPlaceholdersForAMissingMasterAndAnEmptySlot()
        ' Master 4 does not answer; master 1 lists a slave 9 that is not on the network.
        OpenAndSearch(Sub(m)
                          m.FindDevice(4).Silent = True
                          ' The slave list of a master starts at 0x84 (0x84 and 0x85 hold slaves 2
                          ' and 3), so 0x86 is the third slot. No device has address 9, which
                          ' produces "Slave  9: ?".
                          m.FindDevice(1).Memory(&H86) = 9
                      End Sub)
        Assert.Equal("Idronic Zone: Zone A{Master 1: Living{Terminal}|Slave  2: Kitchen|Slave  3: Bath|Slave  9: ?}|Idronic Zone: Zone B{Master 4: ?|Slave  5: Store}", TreeText())
        ' Both placeholders use image index 3 and carry a NodeInfo tag with Offline set.
        Assert.Equal("3|3|True|True", fx.Ui(Function() Node(4).ImageIndex & "|" & Node(9).ImageIndex & "|" & CType(Node(4).Tag, RaldeRix.NodeInfo).Offline & "|" & CType(Node(9).Tag, RaldeRix.NodeInfo).Offline))
    End Sub

    <Fact>
    Public Sub DuplicateAddressStopsTheSearch()
        fx.ResetProgram()
        fx.ResetModel()
        SyncLock fx.Model
            ' With device 3 set this way, only devices 1 and 2 get a row before the search stops,
            ' as the Status column below shows.
            fx.Model.FindDevice(3).DuplicateCount = 2
        End SyncLock
        fx.Connect()
        fx.Ui(Sub()
                  F.Network_Data.MdiParent = F.MainForm
                  F.Network_Data.Show()
                  F.Network_Data.Button5.PerformClick()
              End Sub)
        fx.AnswerMsgBox("Duplicate Address received!")
        Assert.Equal("1=;2=;", Column("Status"))
        ' After the stop, both read timers are off, the label is back to "Ready" and Status reads
        ' 0.
        Assert.Equal("Ready|False|False|0", fx.Ui(Function() F.Network_Data.Label3.Text & "|" & F.Network_Data.TimerReadEntry.Enabled & "|" & F.Network_Data.TimerRead.Enabled & "|" & RaldeRix.Status))
    End Sub

    <Fact>
    Public Sub LinkLampFollowsTheDbmValue()
        fx.ResetProgram()
        ' Rs2 100 is not negative (clamped to the top); 186 = -70 dBm is the last green, 169 = -87
        ' the last yellow.
        Dim links() As String = {"100", "186", "185", "169", "168"}
        Dim got As String = fx.Ui(Function()
                                      Dim g As DataGridView = F.Network_Data.Data1
                                      Dim t As DataTable = F.Network_Data.Router.Tables("Device")
                                      t.Clear()
                                      For i As Integer = 0 To links.Length - 1
                                          Dim r As DataRow = t.NewRow()
                                          r("ADDRESS") = i + 1
                                          r("Link") = links(i)
                                          t.Rows.Add(r)
                                      Next
                                      Dim s As String = ""
                                      ' Using disposes the bitmap and the Graphics object. Each
                                      ' cell is painted on a freshly cleared white background, so
                                      ' the previous lamp does not carry over.
                                      Using bmp As New Bitmap(120, 20), gr As Graphics = Graphics.FromImage(bmp)
                                          For i As Integer = 0 To links.Length - 1
                                              gr.Clear(Color.White)
                                              Dim st As New DataGridViewCellStyle(g.DefaultCellStyle)
                                              st.BackColor = Color.White
                                              Dim box As New Rectangle(0, 0, 120, 20)
                                              ' Paints column 8 of row i into the bitmap through
                                              ' the grid's own OnCellPainting, with the link text
                                              ' as both the value and the formatted value.
                                              Raise(g, "OnCellPainting", New DataGridViewCellPaintingEventArgs(g, gr, box, box, i, 8, DataGridViewElementStates.None, links(i), links(i), "", st, New DataGridViewAdvancedBorderStyle(), DataGridViewPaintParts.All))
                                              For Each lamp In {Tuple.Create(10, "red"), Tuple.Create(25, "yellow"), Tuple.Create(40, "green")}
                                                  ' The lamps are sampled at x = 10, 25 and 40 on the
                                                  ' line y = 8; any pixel there that is not white
                                                  ' counts as that lamp being lit.
                                                  If bmp.GetPixel(lamp.Item1, 8).ToArgb() <> Color.White.ToArgb() Then s &= lamp.Item2 & ";"
                                              Next
                                          Next
                                      End Using
                                      Return s
                                  End Function)
        ' Each value is read as a signed byte: 185 - 256 = -71 dBm drops to yellow, and 168 - 256
        ' = -88 drops to red.
        Assert.Equal("green;green;yellow;yellow;red;", got)
    End Sub

    ' Opens the network to changes, drags slave 2 back to the grid, drops router 6 on an empty
    ' part of the tree (a new zone with 6 as master), drops 2 on that zone and names it in GroupBox1.
    Private Sub BuildZone(Optional slaveShort As String = Nothing)
        fx.Ui(Sub()
                  Dim n As RaldeRix.Network_Data = F.Network_Data
                  n.Button7.PerformClick()
                  Drop(n.Data1, "2")
                  n.TreeView1.SelectedNode = Nothing
                  Drop(n.TreeView1, Payload(6))
                  ' Node(6).Parent is the zone that the drop of router 6 has just created;
                  ' selecting it makes that zone the target of the next drop and of the name edit.
                  n.TreeView1.SelectedNode = Node(6).Parent
                  Drop(n.TreeView1, Payload(2, slaveShort))
                  n.TreeView1.SelectedNode = Node(6).Parent
                  n.Property_ZoneName.Text = "Zone C"
                  ' The name is taken when the box is left, so OnLeave is raised by hand after
                  ' setting the text.
                  Raise(n.Property_ZoneName, "OnLeave", EventArgs.Empty)
              End Sub)
        ' The lamp timer starting shows that the window now holds pending changes.
        Assert.True(fx.WaitFor(Function() F.Network_Data.TimerLamp.Enabled))
    End Sub

    <Fact>
    Public Sub ZoneBuiltByDragGivesThePendingValues()
        OpenAndSearch()
        BuildZone()
        Dim pending() As String = {"newType", "newS1", "newS2", "na1", "na2", "newAddressMaster", "newAccessPoint", "newTXAccessPoint", "newDomain", "newZonaIdronica", "newNomeEsteso", "Modificato"}
        Dim got As Func(Of Integer, String) = Function(a) String.Join(",", pending.Select(Function(c) Cell(a, c)))
        ' Router 6 becomes a master (newType 126) with slave 2 as S1, zone Zone C, marked "*".
        ' Slave 2 gets newType 127 and master 6, marked "<". Master 1 keeps only slave 3 and its
        ' own short in na1. Device 4 was not touched, so all its pending cells are empty.
        Assert.Equal("126,2,0,205B,0000,0,False,0,Home,Zone C,Router,*", got(6))
        Assert.Equal("127,0,0,0000,0000,6,False,0,Home,Zone C,Kitchen,<", got(2))
        Assert.Equal("126,3,0,3086,0000,0,False,0,,,,*", got(1))
        Assert.Equal(",,,,,,,,,,,", got(4))
        Assert.Equal("Idronic Zone: Zone A{Master 1: Living{Terminal}|Slave  3: Bath}|Idronic Zone: Zone B{Master 4: Office|Slave  5: Store}|Idronic Zone: Zone C{Master 6: Router|Slave  2: Kitchen}", TreeText())
        ' Button4, the update, is enabled only once there are pending changes.
        Assert.True(fx.Ui(Function() F.Network_Data.Button4.Enabled))
    End Sub

    Private Sub UpdateNetwork()
        fx.Ui(Sub() F.Network_Data.Button4.PerformClick())
        ' The update counts as finished when the label reads "Data ready" and the progress form is
        ' hidden; the wait allows up to 30 s.
        Assert.True(fx.WaitFor(Function() F.Network_Data.Label3.Text = "Data ready" AndAlso Not F.ProgressForm.Visible, 30000))
    End Sub

    <Fact>
    Public Sub UpdateNetworkWritesTheDevicesAndANewSearchReadsItBack()
        OpenAndSearch()
        BuildZone()
        UpdateNetwork()
        ' Waits until no row is still marked "*" and the lamp timer has stopped.
        Assert.True(fx.WaitFor(Function() Not Column("Modificato").Contains("*") AndAlso Not F.Network_Data.TimerLamp.Enabled))
        Assert.Equal("1=Master;2=Slave;3=Slave;4=Master;5=Slave;6=Master;7=Router;", Column("TYPE"))
        ' Checked on the model itself: both zone names are "Zone C", slave 2's master is 6, byte
        ' 0x84 of device 6 holds 2, and its topology is 1.
        Assert.Equal("Zone C|Zone C|6|2|1", String.Join("|", Dev(6).GetText(1), Dev(2).GetText(1), Dev(2).MasterAddress, Dev(6).Memory(&H84), Dev(6).Topology))
        fx.Ui(Sub() F.Network_Data.Button5.PerformClick())
        WaitReady()
        Assert.Equal("Idronic Zone: Zone A{Master 1: Living{Terminal}|Slave  3: Bath}|Idronic Zone: Zone B{Master 4: Office|Slave  5: Store}|Idronic Zone: Zone C{Master 6: Router|Slave  2: Kitchen}", TreeText())
        Assert.Equal("6", Cell(2, "AddressMaster"))
    End Sub

    <Fact>
    Public Sub UpdateNetworkWritesAMasterThatListsASlaveNotFound()
        ' Master 1 still lists slave 2, which has left the network; only its time to access point changes.
        OpenAndSearch(Sub(m) m.FindDevice(2).Dissociated = True)
        fx.Ui(Sub()
                  Dim n As RaldeRix.Network_Data = F.Network_Data
                  n.Button7.PerformClick()
                  n.TreeView1.SelectedNode = Node(1)
                  n.property_time.Text = "7"
                  Raise(n.property_time, "OnLeave", EventArgs.Empty)
              End Sub)
        Assert.True(fx.WaitFor(Function() F.Network_Data.TimerLamp.Enabled))
        ' Device 2 has no row at all, and only master 1 is marked.
        Assert.Equal("1=*;3=;4=;5=;6=;7=;", Column("Modificato"))
        UpdateNetwork()
        ' The time of 7 lands at 0x82, while the slave list at 0x84 and 0x85 keeps 2 and 3, the
        ' slave that has left included.
        Assert.Equal("7|2|3", String.Join("|", Dev(1).Memory(&H82), Dev(1).Memory(&H84), Dev(1).Memory(&H85)))
        fx.Ui(Sub() F.Network_Data.Button5.PerformClick())
        WaitReady()
        Assert.Equal("7", Cell(1, "TimeTXAccessPoint"))
    End Sub

    <Fact>
    Public Sub UpdateNetworkWritesStringsFirstAndSkipsARowWithABadShortAddress()
        OpenAndSearch()
        BuildZone("XYZ")
        Dim mark As Integer = SentCount()
        UpdateNetwork()
        ' Each write as "device:address" (C0 strings, 80 configuration).
        Dim writes As String = String.Join(";", Sent(mark, -1, 83).Select(Function(b) b(0) & ":" & b(5).ToString("X2")))
        ' Both string writes (C0), for 2 and 6, go out before any configuration write (80). Device
        ' 6 gets no 80 write: its zone took slave 2 with the short "XYZ". Its topology therefore
        ' stays 0, and its pending type is cleared.
        Assert.Equal("2:C0;6:C0;1:80;2:80", writes)
        Assert.Equal(0, Dev(6).Topology)
        Assert.Equal("", Cell(6, "newType"))
    End Sub

    <Fact>
    Public Sub DragLimitsHold()
        OpenAndSearch()
        ' A master leaves the tree only after its slaves.
        fx.Ui(Sub() F.Network_Data.BeginInvoke(New MethodInvoker(Sub() Drop(F.Network_Data.Data1, "1"))))
        fx.AnswerMsgBox("You must remove all Slave before remove the Master")
        Assert.Equal(Found, TreeText())
        Assert.Equal("", Cell(1, "Modificato"))
        ' A row dropped back on the grid, or a node back on the tree, changes nothing.
        fx.Ui(Sub()
                  Drop(F.Network_Data.Data1, Payload(6))
                  Drop(F.Network_Data.TreeView1, "2")
              End Sub)
        Assert.Equal(Found, TreeText())
        ' A zone holds 11 nodes: its master and ten slaves.
        Dim over As Func(Of TreeNode, DragDropEffects) =
            Function(t)
                Dim n As RaldeRix.Network_Data = F.Network_Data
                Cursor.Position = n.TreeView1.PointToScreen(New Point(t.Bounds.X + 5, t.Bounds.Y + t.Bounds.Height \ 2))
                Dim e As New DragEventArgs(New DataObject(DataFormats.Text, "x"), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)
                Raise(n.TreeView1, "OnDragOver", e)
                Return e.Effect
            End Function
        Dim got As String = fx.Ui(Function()
                                      Dim n As RaldeRix.Network_Data = F.Network_Data
                                      ' Zone A holds master 1 and slaves 2 and 3, so the seven
                                      ' extra slaves 20..26 bring it to 10 nodes. Each short is
                                      ' the address times 16 in hex, so 20 gives "0140" and 27
                                      ' gives "01B0".
                                      For a As Integer = 20 To 26
                                          n.TreeView1.SelectedNode = Node(1).Parent
                                          Drop(n.TreeView1, "0," & a & ",Zone A,Extra," & (a * 16).ToString("X4"))
                                      Next
                                      Dim s As String = Node(1).Parent.Nodes.Count & ":" & over(Node(2)).ToString()
                                      n.TreeView1.SelectedNode = Node(1).Parent
                                      Drop(n.TreeView1, "0,27,Zone A,Extra,01B0")
                                      Return s & "," & Node(1).Parent.Nodes.Count & ":" & over(Node(2)).ToString() & "," & over(Node(1).Parent).ToString()
                                  End Function)
        ' At 10 nodes a drop is still allowed (Move). At 11 it is refused (None), both over a
        ' child node and over the zone itself.
        Assert.Equal("10:Move,11:None,None", got)
    End Sub

    <Fact>
    Public Sub StructurePrintGoesOnASecondPageAfterSixtyLines()
        OpenAndSearch()
        Dim pages As Func(Of Integer) = Function() fx.Ui(Function()
                                                             Dim n As RaldeRix.Network_Data = F.Network_Data
                                                             ' PreviewPrintController renders the pages into
                                                             ' memory instead of sending them to a printer, so
                                                             ' the page count can be read back from
                                                             ' GetPreviewPageInfo.
                                                             n.Printer = New Printing.PrintDocument With {.PrintController = New Printing.PreviewPrintController}
                                                             n.Printer.Print()
                                                             Return CType(n.Printer.PrintController, Printing.PreviewPrintController).GetPreviewPageInfo().Length
                                                         End Function)
        Assert.Equal(1, pages())
        ' The search's 8 lines and 60 more zones.
        fx.Ui(Sub()
                  For z As Integer = 1 To 60
                      ' Each added node is a zone (Type 2) with a NodeInfo tag. The 68 lines this
                      ' gives exceed 60, so a second page has to follow.
                      F.Network_Data.TreeView1.Nodes.Add(New TreeNode("Idronic Zone: Z") With {.Tag = New RaldeRix.NodeInfo With {.Type = 2, .IdronicZonename = "Z"}})
                  Next
              End Sub)
        Assert.Equal(2, pages())
    End Sub

    <Fact>
    Public Sub ContextCommandsReachTheDevice()
        OpenAndSearch()
        ' Opening offers the device commands for a device, only Service Data for a terminal and
        ' nothing for a zone.
        Dim offers As String = fx.Ui(Function()
                                         Dim n As RaldeRix.Network_Data = F.Network_Data
                                         Dim s As String = ""
                                         ' Tries three kinds of node in turn: slave 2, the
                                         ' terminal under master 1, and zone A.
                                         For Each t As TreeNode In {Node(2), Node(1).Nodes(0), Node(1).Parent}
                                             n.TreeView1.SelectedNode = t
                                             n.ContextMenuStrip1.Show(n.TreeView1, New Point(5, 5))
                                             For Each it As ToolStripItem In n.ContextMenuStrip1.Items
                                                 ' An item counts only while the menu is shown and
                                                 ' the item is Available, so the menu's choices for
                                                 ' each node decide the text.
                                                 If n.ContextMenuStrip1.Visible AndAlso it.Available Then s &= it.Text & ","
                                             Next
                                             n.ContextMenuStrip1.Close()
                                             s &= "/"
                                         Next
                                         Return s
                                     End Function)
        ' The zone gets nothing, so the string ends with two slashes in a row.
        Assert.Equal("Service Data,Reset,Identify,Stop Identify,Dissociates,Delete,/Service Data,//", offers)
        Dim d As Sniffer.RadioDevice = Dev(2)
        Dim resets As Integer = d.ResetCounter
        fx.Ui(Sub()
                  F.Network_Data.TreeView1.SelectedNode = Node(2)
                  ' As the waits below show: menu_3 turns device 2's buzzer on, menu_5 turns it
                  ' off, menu_2 raises its reset count by one, menu_4 dissociates it, and menu_6
                  ' takes its node out of the tree.
                  F.Network_Data.menu_3.PerformClick()
              End Sub)
        ' Each reply is awaited before the next command: the program handles one at a time.
        Assert.True(fx.WaitFor(Function() d.Buzzer))
        fx.WaitForReply()
        fx.Ui(Sub() F.Network_Data.menu_5.PerformClick())
        Assert.True(fx.WaitFor(Function() Not d.Buzzer))
        fx.WaitForReply()
        fx.Ui(Sub() F.Network_Data.menu_2.PerformClick())
        fx.AnswerMsgBox("Router Reset ok!")
        Assert.Equal(resets + 1, d.ResetCounter)
        fx.Ui(Sub() F.Network_Data.menu_4.PerformClick())
        Assert.True(fx.WaitFor(Function() d.Dissociated))
        fx.Ui(Sub() F.Network_Data.menu_6.PerformClick())
        Assert.Equal("Idronic Zone: Zone A{Master 1: Living{Terminal}|Slave  3: Bath}|Idronic Zone: Zone B{Master 4: Office|Slave  5: Store}", TreeText())
        ' After the node is removed, its row stays and is marked "<", the same mark slave 2 got
        ' when it was dragged into a new zone.
        Assert.Equal("<", Cell(2, "Modificato"))
    End Sub

    <Fact>
    Public Sub ChangeGivesEveryDeviceTheNewDomain()
        OpenAndSearch()
        fx.Ui(Sub()
                  F.Network_Data.Button7.PerformClick()
                  ' Posted, so the Ui call returns while the InputBox is open.
                  F.Network_Data.BeginInvoke(New MethodInvoker(Sub() F.Network_Data.Button2.PerformClick()))
              End Sub)
        ' The InputBox: its text box takes the new domain, then OK.
        Assert.True(fx.WaitFor(Function()
                                   For Each frm As Form In Application.OpenForms
                                       ' Any visible form that has both an OK button and a text
                                       ' box is taken as the InputBox; the first such form gets
                                       ' "Flat".
                                       Dim ok As Button = Find(Of Button)(frm, Function(x) x.Text = "OK")
                                       If frm.Visible AndAlso ok IsNot Nothing AndAlso Find(Of TextBox)(frm, Function(x) True) IsNot Nothing Then
                                           Find(Of TextBox)(frm, Function(x) True).Text = "Flat"
                                           ok.PerformClick()
                                           Return True
                                       End If
                                   Next
                                   Return False
                               End Function))
        Assert.True(fx.WaitFor(Function() F.Network_Data.Label4.Text = "Flat" AndAlso F.Network_Data.TimerLamp.Enabled))
        ' Every row except device 7's gets the new domain.
        Assert.Equal("1=Flat;2=Flat;3=Flat;4=Flat;5=Flat;6=Flat;7=;", Column("newDomain"))
    End Sub

    <Fact>
    Public Sub EnterOnADeviceOpensItsData()
        OpenAndSearch()
        fx.Ui(Sub()
                  F.Network_Data.TreeView1.SelectedNode = Node(2)
                  ' Enter (character 13) on the selected node opens the data window on that
                  ' device's address.
                  Raise(F.Network_Data.TreeView1, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
              End Sub)
        Assert.True(fx.WaitFor(Function() F.DataForm.Visible AndAlso F.DataForm.DeviceAddress = 2))
    End Sub
End Class
