Partial Public Class Network_Data
    Inherits System.Windows.Forms.Form

#Region "Search and read devices"

    Private Sub Network_Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tree starts empty; UpdateTree fills it after a search or a load.
        TreeView1.Nodes.Clear()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks the sniffer to forget the addresses it has acquired (50 to the sniffer). Its reply
    ''' carries nothing the program reads.
    ''' </summary>
    Private Sub ResetSnifferTable()
        SendCommand(0, Command.COMMAND_Acquisizione_Indirizzi, Nothing)
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    ''' <summary>
    ''' Starts a new search: the list and the tree start empty and TimerReadEntry discovers the
    ''' devices (52, then 51 for each new address, Serial.vb's RICERCA_ROUTER).
    ''' </summary>
    Public Sub StartSearch()
        Router.Tables("Device").Clear()
        TreeView1.Nodes.Clear()
        EnableChange = False
        timerNew = 0
        PreviousCounter = 0
        Label3.Text = "Search devices in progress, wait..."
        Label3.BackColor = Color.Red
        TimerReadEntry.Enabled = True
    End Sub

    Private Sub TimerReadEntry_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerReadEntry.Tick
        ' timerNew counts the ticks in a row in which no device was added; PreviousCounter is the
        ' row count at the last growth. Three quiet ticks end the discovery.
        If Router.Tables("Device").Rows.Count = PreviousCounter Then
            timerNew = timerNew + 1
        Else
            timerNew = 0
            PreviousCounter = Router.Tables("Device").Rows.Count
        End If
        If timerNew >= 3 Then
            TimerReadEntry.Enabled = False
            CommLog.AddNormalString("-> Read devices information", Color.Blue)
            Label3.Text = "Read devices in progress, wait..."
            Status = SystemStatus.RECUPERO_INFO_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            TimerRead.Interval = 100
            TimerRead.Enabled = True
            Exit Sub
        End If
        SendCommand(0, Command.COMMAND_Indirizzi_Disponibili, Nothing)
        Status = SystemStatus.RICERCA_ROUTER
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    ''' <summary>
    ''' Reads the next device not yet read (78, Serial.vb's RECUPERO_INFO_DEVICE restarts this timer). A row is marked
    ''' "Read" when it is asked for; three timeouts turn the mark into "Error". With no row left
    ''' the tree is built.
    ''' </summary>
    Private Sub TimerRead_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRead.Tick
        TimerRead.Enabled = False
        Dim rows As DataRow() = Router.Tables("Device").Select("Status = ''")
        If rows.Length > 0 Then
            rows(0).Item("Status") = "Read"
            CommLog.AddNormalString("-> Read device " & rows(0).Item("Address"), Color.Blue)
            SendCommand(CInt(rows(0).Item("Address")), Command.COMMAND_Read_Sequential_BlockData, Nothing)
            Status = SystemStatus.RECUPERO_INFO_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        TreeView1.Nodes.Clear()
        UpdateTree()
        SearchEnded("Data ready")
        TimerChange.Enabled = True
    End Sub

    Private Sub StopReadData()
        TimerReadEntry.Enabled = False
        TimerRead.Enabled = False
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        SearchEnded("Ready")
    End Sub

    ''' <summary>
    ''' Gives back the commands Button5_Click took away while searching.
    ''' </summary>
    Private Sub SearchEnded(ByVal message As String)
        Button5.Text = "&Start Search"
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
        Button13.Enabled = True
        Label3.Text = message
        Label3.BackColor = Color.FromName("Control")
        Label3.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Link test: pings the next device not yet tested (33, Serial.vb's TEST_DEVICE writes Rs2 into Link
    ''' and restarts this timer; an error frame (36) marks ?, ??, ??? and then Error).
    ''' </summary>
    Private Sub TestTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestTimer.Tick
        TestTimer.Enabled = False
        Dim rows As DataRow() = Router.Tables("Device").Select("Status = ''")
        If rows.Length > 0 Then
            rows(0).Item("Status") = "Link"
            CommLog.AddNormalString("-> Link test device " & rows(0).Item("Address"), Color.Blue)
            SendCommand(CInt(rows(0).Item("Address")), Command.COMMAND_InfoMicroRadio, Nothing)
            Status = SystemStatus.TEST_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        Label3.Text = "Data ready"
        Label3.BackColor = Color.FromName("Control")
    End Sub

#End Region

#Region "Device properties"

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim nd As NodeInfo = CType(e.Node.Tag, NodeInfo)
        Dim r As DataRow() = Router.Tables("Device").Select("Address = '" & nd.Address & "'")
        If r.Length > 0 And nd.Type <> 2 Then
            ShowRowProperty(r(0))
        Else
            property_mac.Text = ""
            property_short.Text = nd.ShortAddress
            property_softrel.Text = ""
        End If
        ' A zone shows no address, so UpdateNodeProperty knows the fields are the zone's.
        If nd.Type = 2 Then property_Address.Text = "" Else property_Address.Text = CStr(nd.Address)
        If nd.Type = 2 Then property_name.Text = "" Else property_name.Text = nd.Name
        Property_ZoneName.Text = nd.IdronicZonename
        If nd.HasAccessPoint Then ComboBox1.SelectedIndex = 0 Else ComboBox1.SelectedIndex = 1
        property_time.Text = CStr(nd.TimeAccessPoint)
    End Sub

    Private Sub Data1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data1.SelectionChanged
        ' Only a selected row is shown; a drop that deselects the dragged row leaves the fields
        ' to the tree node.
        If Data1.CurrentRow Is Nothing OrElse Data1.SelectedRows.Count = 0 Then Exit Sub
        If Data1.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        ShowRowProperty(CType(Data1.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub ShowRowProperty(ByVal r As DataRow)
        property_Address.Text = r("ADDRESS") & ""
        property_mac.Text = r("MAC") & ""
        property_short.Text = r("SHORT") & ""
        property_softrel.Text = r("Rel") & ""
        property_name.Text = r("NomeEsteso") & ""
        Property_ZoneName.Text = r("ZonaIdronica") & ""
        property_time.Text = r("TimeTXAccessPoint") & ""
        ' AccessPoint is empty until the device is read.
        If r("AccessPoint") & "" = "" Then
            ComboBox1.SelectedIndex = -1
        ElseIf CBool(r("AccessPoint")) Then
            ComboBox1.SelectedIndex = 0
        Else
            ComboBox1.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Commits the GroupBox1 fields to the selected tree node: the device name, the zone name
    ''' (for the whole zone), the access point and its time (a master shares them with its zone).
    ''' TimerChange turns them into pending writes.
    ''' </summary>
    Private Sub UpdateNodeProperty()
        Dim t As TreeNode = TreeView1.SelectedNode
        If t Is Nothing Then Exit Sub
        Dim nd As NodeInfo = CType(t.Tag, NodeInfo)
        If nd.Type = 3 Then Exit Sub
        ' The fields belong to the selected node only while they show its address.
        If nd.Type = 2 And property_Address.Text <> "" Then Exit Sub
        If nd.Type <> 2 And property_Address.Text <> CStr(nd.Address) Then Exit Sub
        Dim zone As TreeNode = t
        If t.Level > 0 Then zone = t.Parent
        Dim time As Integer = CInt(Val(property_time.Text))
        If time > 255 Then time = 255
        If time < 0 Then time = 0
        If nd.Type <> 2 Then
            nd.Name = property_name.Text
            If nd.Type = 0 Then t.Text = "Master " & nd.Address & ": " & nd.Name Else t.Text = "Slave  " & nd.Address & ": " & nd.Name
        End If
        Dim apNodes As NodeInfo()
        If nd.Type = 1 Then
            apNodes = New NodeInfo() {nd}
        Else
            apNodes = New NodeInfo() {CType(zone.Tag, NodeInfo), CType(zone.Nodes(0).Tag, NodeInfo)}
        End If
        For Each x As NodeInfo In apNodes
            If ComboBox1.SelectedIndex >= 0 Then x.HasAccessPoint = (ComboBox1.SelectedIndex = 0)
            x.TimeAccessPoint = time
        Next
        Dim zd As NodeInfo = CType(zone.Tag, NodeInfo)
        zd.Name = Property_ZoneName.Text
        zd.IdronicZonename = Property_ZoneName.Text
        zone.Text = "Idronic Zone: " & Property_ZoneName.Text
        For Each n As TreeNode In zone.Nodes
            CType(n.Tag, NodeInfo).IdronicZonename = Property_ZoneName.Text
        Next
        TimerChange.Enabled = True
    End Sub

#End Region

#Region "Pending changes and Update Network"

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim s As String
        s = InputBox("New Domain", "Change domain", Label4.Text)
        If s = "" Then Exit Sub
        Label4.Text = s
        CommLog.AddNormalString("-> New domain " & s, Color.Blue)
        TimerChange.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the network to changes: from now on TimerChange turns the tree and the edits into
    ''' pending writes. A search or a load closes it again.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        EnableChange = True
        TimerChange.Enabled = True
        CommLog.AddNormalString("-> Network open to changes", Color.Blue)
    End Sub

    Private Sub SetPending(ByVal r As DataRow, ByVal column As String, ByVal value As String)
        ' Unchanged values are not written back, so the grid is not redrawn on every tick.
        If r(column) & "" <> value Then r(column) = value
    End Sub

    ''' <summary>
    ''' For each read device, the values the tree and the edits give it: in a zone a master (126)
    ''' lists its slaves (S1..S10, na1..na10 their short addresses) and a slave (127) its master;
    ''' outside the tree a plain router (125). Where any differs from the device, all the
    ''' configuration values are pending; where a string differs, all three strings are.
    ''' </summary>
    Private Sub TimerChange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChange.Tick
        If EnableChange = False Then Exit Sub
        Dim i, k As Integer
        Dim r As DataRow
        Dim nodes1 As TreeNode()
        Dim nd, zd As NodeInfo
        Dim s(9) As Integer, sh(9) As String
        Dim nType, nZone, nName, oType As String
        Dim nMaster, nTX As Integer
        Dim nAP, cfg, str, pending As Boolean
        For i = 0 To Router.Tables("Device").Rows.Count - 1
            r = Router.Tables("Device").Rows(i)
            ' Rows never read (or in Error) have nothing to compare.
            If r("AccessPoint") & "" = "" Then Continue For
            nType = "125"
            nMaster = 0
            nAP = CBool(r("AccessPoint"))
            nTX = CInt(r("TimeTXAccessPoint"))
            nZone = CStr(r("ZonaIdronica"))
            nName = CStr(r("NomeEsteso"))
            For k = 0 To 9
                s(k) = 0
                sh(k) = "0000"
            Next
            nodes1 = TreeView1.Nodes.Find(CStr(r("Address")), True)
            If nodes1.Length > 0 Then
                nd = CType(nodes1(0).Tag, NodeInfo)
                zd = CType(nodes1(0).Parent.Tag, NodeInfo)
                nAP = nd.HasAccessPoint
                nTX = nd.TimeAccessPoint
                nZone = zd.IdronicZonename
                nName = nd.Name
                If nd.Type = 0 Then
                    nType = "126"
                    For k = 1 To nodes1(0).Parent.Nodes.Count - 1
                        s(k - 1) = CType(nodes1(0).Parent.Nodes(k).Tag, NodeInfo).Address
                        sh(k - 1) = CType(nodes1(0).Parent.Nodes(k).Tag, NodeInfo).ShortAddress
                    Next
                Else
                    nType = "127"
                    nMaster = CType(nodes1(0).Parent.Nodes(0).Tag, NodeInfo).Address
                End If
            End If
            oType = "125"
            If r("Type") = STR_MASTER Then oType = "126"
            If r("Type") = STR_SLAVE Then oType = "127"
            cfg = (oType <> nType) Or (CInt(r("AddressMaster")) <> nMaster) Or (CBool(r("AccessPoint")) <> nAP) Or (CInt(r("TimeTXAccessPoint")) <> nTX)
            For k = 0 To 9
                If CInt(r("s" & CStr(k + 1))) <> s(k) Then cfg = True
            Next
            str = (r("Dominio") <> Label4.Text) Or (r("ZonaIdronica") <> nZone) Or (r("NomeEsteso") <> nName)
            If str Then
                SetPending(r, "newDomain", Label4.Text)
                SetPending(r, "newZonaIdronica", nZone)
                SetPending(r, "newNomeEsteso", nName)
            Else
                SetPending(r, "newDomain", "")
                SetPending(r, "newZonaIdronica", "")
                SetPending(r, "newNomeEsteso", "")
            End If
            If cfg Then
                SetPending(r, "newType", nType)
                For k = 0 To 9
                    SetPending(r, "newS" & CStr(k + 1), CStr(s(k)))
                    SetPending(r, "na" & CStr(k + 1), sh(k))
                Next
                SetPending(r, "newAddressMaster", CStr(nMaster))
                SetPending(r, "newAccessPoint", CStr(nAP))
                SetPending(r, "newTXAccessPoint", CStr(nTX))
            Else
                SetPending(r, "newType", "")
                For k = 0 To 9
                    SetPending(r, "newS" & CStr(k + 1), "")
                    SetPending(r, "na" & CStr(k + 1), "")
                Next
                SetPending(r, "newAddressMaster", "")
                SetPending(r, "newAccessPoint", "")
                SetPending(r, "newTXAccessPoint", "")
            End If
            ' "*" marks a changed row; "<" (taken out of the tree) stays.
            If str Or cfg Then
                pending = True
                If r("Modificato") = "" Then r("Modificato") = "*"
            ElseIf r("Modificato") = "*" Then
                r("Modificato") = ""
            End If
        Next
        If pending Then
            Button4.Enabled = True
            TimerLamp.Enabled = True
        Else
            TimerLamp.Enabled = False
            Button4.BackColor = Color.FromName("Control")
        End If
    End Sub

    Private Sub TimerLamp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLamp.Tick
        If Button4.BackColor = Color.Red Then
            Button4.BackColor = Color.FromName("Control")
        Else
            Button4.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Update Network: TimerWrite sends the pending strings and then the pending configurations;
    ''' ProgressForm shows each step.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TimerChange.Enabled = False
        TimerLamp.Enabled = False
        Button4.BackColor = Color.FromName("Control")
        Label3.Text = "Update network in progress, wait..."
        Label3.BackColor = Color.Red
        CommLog.AddNormalString("-> Update network", Color.Blue)
        ProgressForm.Show()
        ProgressForm.Label1.Text = "Update Network Structure... please wait"
        TimerWrite.Interval = 100
        TimerWrite.Enabled = True
    End Sub

#End Region

#Region "Tree commands"

    ''' <summary>
    ''' A press starts the drag box both drags read; on the tree it also selects the node under
    ''' it, so a drag or the context menu acts on that node.
    ''' </summary>
    Private Sub Data1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Data1.MouseDown, TreeView1.MouseDown
        Dim dragSize As Size = SystemInformation.DragSize
        dragBoxFromMouseDown = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        If sender Is TreeView1 Then
            Dim n As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
            If Not n Is Nothing Then TreeView1.SelectedNode = n
        End If
    End Sub

    ''' <summary>
    ''' Enter on a master or slave that answers opens its own data (DataForm); on a terminal, the
    ''' terminal's data.
    ''' </summary>
    Private Sub TreeView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TreeView1.KeyPress
        If Asc(e.KeyChar) <> &HD Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim nd As NodeInfo = CType(TreeView1.SelectedNode.Tag, NodeInfo)
        If (nd.Type = 0 Or nd.Type = 1) And Not nd.Offline Then
            DataForm.DeviceAddress = nd.Address
            DataForm.MdiParent = MainForm
            DataForm.Show()
        ElseIf nd.Type = 3 Then
            menu_1.PerformClick()
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim t As TreeNode = TreeView1.SelectedNode
        If t Is Nothing Then e.Cancel = True : Exit Sub
        Dim nd As NodeInfo = CType(t.Tag, NodeInfo)
        ' Device commands only for a master or slave that answers; Delete for any master or slave.
        Dim device As Boolean = (nd.Type = 0 Or nd.Type = 1) And Not nd.Offline
        menu_1.Visible = device Or nd.Type = 3
        menu_2.Visible = device
        menu_3.Visible = device
        menu_5.Visible = device
        menu_4.Visible = device
        menu_6.Visible = (nd.Type = 0 Or nd.Type = 1)
        If nd.Type = 2 Then e.Cancel = True
    End Sub

    Private Sub SendToNode(ByVal com As Integer, ByVal data As Byte(), ByVal newStatus As Integer, ByVal text As String)
        Dim nd As NodeInfo = CType(TreeView1.SelectedNode.Tag, NodeInfo)
        CommLog.AddNormalString("-> " & text & " device " & nd.Address, Color.Blue)
        SendCommand(nd.Address, com, data)
        Status = newStatus
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    Private Sub menu_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_1.Click
        Dim nd As NodeInfo = CType(TreeView1.SelectedNode.Tag, NodeInfo)
        If nd.Type = 3 Then
            TerminalData.DeviceAddress = nd.Address
            TerminalData.MdiParent = MainForm
            TerminalData.Show()
        Else
            InfoRouterForm.DeviceAddress = nd.Address
            InfoRouterForm.MdiParent = MainForm
            InfoRouterForm.Show()
        End If
    End Sub

    Private Sub menu_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2.Click
        SendToNode(Command.COMMAND_Trig_Command, New Byte() {&HAA, &H50, &H52, &H43}, SystemStatus.RESET_REQUEST, "Reset")
    End Sub

    Private Sub menu_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_3.Click
        SendToNode(Command.COMMAND_Buzzer, New Byte() {1}, SystemStatus.IDLE, "Identify")
    End Sub

    Private Sub menu_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_5.Click
        SendToNode(Command.COMMAND_Buzzer, New Byte() {0}, SystemStatus.IDLE, "Stop Identify")
    End Sub

    Private Sub menu_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_4.Click
        SendToNode(Command.COMMAND_Dissociate, New Byte() {}, SystemStatus.IDLE, "Dissociate")
    End Sub

    ''' <summary>
    ''' Takes the node out of the tree as a drag back to the grid does (a master only once its
    ''' slaves are gone, and its zone with it).
    ''' </summary>
    Private Sub menu_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_6.Click
        Dim t As TreeNode = TreeView1.SelectedNode
        Dim nd As NodeInfo = CType(t.Tag, NodeInfo)
        If nd.Type = 0 Then
            If t.Parent.Nodes.Count > 1 Then
                MsgBox("You must remove all Slave before remove the Master", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            TreeView1.Nodes.Remove(t.Parent)
        Else
            t.Remove()
        End If
        Dim r As DataRow() = Router.Tables("Device").Select("Address = '" & nd.Address & "'")
        If r.Length > 0 Then r(0).Item("Modificato") = "<"
        TimerChange.Enabled = True
        Button7.Enabled = (TreeView1.Nodes.Count > 0)
    End Sub

#End Region

#Region "Print Network Structure"

    ' Next line of the structure to print, so a long structure continues on the next page.
    Dim LastLinePrinted As Integer

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        LastLinePrinted = 0
        Printer = New PrintDocument
        PrinterPreview = New PrintPreviewDialog
        PrinterPreview.Document = Printer
        Try
            PrinterPreview.ShowDialog()
        Catch ex As Exception
            MsgBox("No printer available", MsgBoxStyle.Information, "Print error")
        End Try
    End Sub

    ''' <summary>
    ''' One line per tree node: zones, then their master, slaves and terminal, with address, short
    ''' address and name.
    ''' </summary>
    Private Sub Printer_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Printer.PrintPage
        Dim g As Graphics = e.Graphics
        Dim fontheader1 As New Font("Arial", 10, FontStyle.Bold)
        Dim FontStandard As New Font("Courier New", 8, FontStyle.Regular)
        Dim FontBold As New Font("Courier New", 8, FontStyle.Bold)
        Const Line As Integer = 15
        Dim startX As Integer = 40
        Dim StartY As Integer = 70
        Dim lines As New List(Of String())
        Dim nd As NodeInfo
        For Each zone As TreeNode In TreeView1.Nodes
            nd = CType(zone.Tag, NodeInfo)
            lines.Add(New String() {"0", "Idronic Zone", "", "", nd.IdronicZonename})
            For Each dev As TreeNode In zone.Nodes
                nd = CType(dev.Tag, NodeInfo)
                If nd.Type = 0 Then
                    lines.Add(New String() {"1", STR_MASTER, CStr(nd.Address), nd.ShortAddress, nd.Name})
                Else
                    lines.Add(New String() {"1", STR_SLAVE, CStr(nd.Address), nd.ShortAddress, nd.Name})
                End If
                For Each term As TreeNode In dev.Nodes
                    lines.Add(New String() {"2", "Terminal", CStr(nd.Address), "", term.Text})
                Next
            Next
        Next

        g.DrawString(CStr(Now.Date), fontheader1, Brushes.Black, startX, StartY)
        g.DrawString("RaldeRix - " & Me.Text & " - Domain: " & Label4.Text, fontheader1, Brushes.Black, startX, StartY + Line)
        g.DrawString("Zone / Device", FontBold, Brushes.Blue, startX, StartY + Line * 4)
        g.DrawString("Address", FontBold, Brushes.Blue, startX + 250, StartY + Line * 4)
        g.DrawString("Short", FontBold, Brushes.Blue, startX + 330, StartY + Line * 4)
        g.DrawString("Name", FontBold, Brushes.Blue, startX + 410, StartY + Line * 4)
        g.DrawLine(Pens.LightGray, startX, StartY + Line * 5, 750, StartY + Line * 5)

        StartY = 150
        Dim i, count As Integer
        Dim b As Brush
        For i = LastLinePrinted To lines.Count - 1
            If lines(i)(0) = "0" Then b = Brushes.Blue Else If lines(i)(1) = STR_MASTER Then b = Brushes.Chocolate Else b = Brushes.Black
            g.DrawString(lines(i)(1), FontStandard, b, startX + 20 * CInt(lines(i)(0)), StartY + Line * count)
            g.DrawString(lines(i)(2), FontStandard, b, startX + 250, StartY + Line * count)
            g.DrawString(lines(i)(3), FontStandard, b, startX + 330, StartY + Line * count)
            g.DrawString(lines(i)(4), FontStandard, b, startX + 410, StartY + Line * count)
            count += 1
            ' 60 lines a page; the rest goes on the next one.
            If count >= 60 And i < lines.Count - 1 Then
                e.HasMorePages = True
                LastLinePrinted = i + 1
                Exit Sub
            End If
        Next
        e.HasMorePages = False
        LastLinePrinted = 0
    End Sub

#End Region

End Class
