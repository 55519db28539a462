Partial Public Class Network_Data
    Inherits System.Windows.Forms.Form

#Region "Tree Control Event and Procedure"

    ''' <summary>
    ''' Adds a device to the tree. With no selection it creates a zone (Type 2) holding this device
    ''' as master (Type 0), plus a Terminal (Type 3) when HasTerminal is set, and returns the
    ''' master. With a zone or slave selected it adds a slave (Type 1) to that zone and returns the
    ''' slave.
    ''' </summary>
    Private Function AddNode(ByVal address As String, ByVal Shortaddress As String, ByVal DeviceName As String, ByVal ZoneName As String, ByVal OffLinestatus As Boolean, Optional ByVal HasTerminal As Boolean = False) As TreeNode
        'Verifica se nella selezione corrente è presente una Master
        Dim addItem As Integer

        Dim NodeDataSlave As New NodeInfo
        Dim NodeDataTerminal As New NodeInfo
        Dim NodeDataMaster As New NodeInfo

        Dim selNode As TreeNode = TreeView1.SelectedNode
        'Se empty treevier allora aggiungo un nodo master e uno slave
        'inserisce sotto questo nodo un nuovo nodo rappresentativo della device
        If Not selNode Is Nothing Then

            'recupera il conto dei figli per l'index
            If selNode.Level = 1 Then
                'Il nodo selezionato è uno slave
                selNode = selNode.Parent
            End If
            addItem = selNode.Nodes.Count
            Dim newNode As New TreeNode
            newNode.Text = "Slave  " + address + ": " + DeviceName

            If OffLinestatus = False Then
                ' Image indexes: 0 zone, 1 online slave, 2 online master, 3 offline device, 5
                ' terminal.
                newNode.ImageIndex = 1
                newNode.SelectedImageIndex = 1
            Else
                newNode.ImageIndex = 3
                newNode.SelectedImageIndex = 3
            End If

            'Memorizza il tipo di device come parte dell'info associata al nodo
            NodeDataSlave.Address = address
            NodeDataSlave.ShortAddress = Shortaddress
            NodeDataSlave.Name = DeviceName
            NodeDataSlave.Type = 1
            'Estrae la device info dal nodo Master
            Dim MasterNodeInfo As NodeInfo
            ' The first child of a zone is its master, because the zone is created with the master
            ' as its only child. Slaves take their MasterAddress from it.
            MasterNodeInfo = CType(selNode.Nodes(0).Tag, NodeInfo)
            NodeDataSlave.MasterAddress = MasterNodeInfo.Address
            NodeDataSlave.IdronicZonename = ZoneName
            newNode.Tag = NodeDataSlave
            ' The node Name is the device address so that Nodes.Find(address, True) can locate it
            ' for duplicate checks and removal.
            newNode.Name = address

            'Aggiorna la Treeview
            selNode.Nodes.Add(newNode)

            selNode.Expand()
            Return newNode
        Else
            'Aggiunge una nuova Zona Idronica
            selNode = New TreeNode
            selNode.Text = "Idronic Zone: " + ZoneName
            selNode.ImageIndex = 0
            selNode.SelectedImageIndex = 0
            selNode.ForeColor = Color.Blue


            NodeDataSlave.Address = Nothing
            NodeDataSlave.Name = ZoneName
            NodeDataSlave.IdronicZonename = ZoneName
            NodeDataSlave.Type = 2
            NodeDataSlave.MasterAddress = 0
            selNode.Tag = NodeDataSlave
            TreeView1.Nodes.Add(selNode)

            'Aggiunge il nodo Master
            Dim newNode As New TreeNode
            newNode.Text = "Master " & address & ": " & DeviceName
            newNode.ForeColor = Color.Chocolate


            If OffLinestatus = False Then
                newNode.ImageIndex = 2
                newNode.SelectedImageIndex = 2
            Else
                newNode.ImageIndex = 3
                newNode.SelectedImageIndex = 3
            End If

            'Memorizza node data
            NodeDataMaster = New NodeInfo
            NodeDataMaster.Address = address
            NodeDataMaster.ShortAddress = Shortaddress
            NodeDataMaster.Name = DeviceName
            NodeDataMaster.Type = 0
            NodeDataMaster.MasterAddress = 0
            NodeDataMaster.IdronicZonename = ZoneName

            newNode.Name = address
            newNode.Tag = NodeDataMaster
            'Aggiorna la treeview, aggiunge il nodo Master alla zona IDronica
            Dim NewNodeTerminal As TreeNode

            selNode.Nodes.Add(newNode)

            If HasTerminal Then
                NodeDataTerminal = New NodeInfo()
                ' The terminal shares the master's address, but its node is named "Terminal", so a
                ' search by address does not find it.
                NodeDataTerminal.Address = NodeDataMaster.Address
                NodeDataTerminal.Offline = False
                NodeDataTerminal.Name = "Terminal"
                NodeDataTerminal.MasterAddress = 0
                NodeDataTerminal.IdronicZonename = NodeDataMaster.IdronicZonename
                NodeDataTerminal.Type = 3
                NewNodeTerminal = New TreeNode()
                NewNodeTerminal.Name = "Terminal"
                NewNodeTerminal.Text = "Terminal"
                NewNodeTerminal.ImageIndex = 5
                NewNodeTerminal.SelectedImageIndex = 5

                newNode.Nodes.Add(NewNodeTerminal)
                NewNodeTerminal.Tag = NodeDataTerminal
            End If
            'Apre il disegno del tree nella zona IDronica
            selNode.Expand()

            'Ritorna il nodo master come nodo di ritorno
            Return newNode

        End If
    End Function

    Private Sub Data1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Data1.MouseUp
        ' Empty means no press is pending, so mouse moves no longer start a drag.
        dragBoxFromMouseDown = Rectangle.Empty
    End Sub

    Private Sub Tree_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragEnter
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Move
        Else
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub

    Private Sub Tree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop

        'Recupera info
        Dim addressInfo As String
        addressInfo = e.Data.GetData(DataFormats.Text).ToString()
        Dim addressParts() As String = Split(addressInfo, ",")
        ' A node dragged from the tree carries only its address and is not added again.
        If UBound(addressParts) < 4 Then Exit Sub

        ' The payload is built in Data1_MouseMove as
        ' MAC,ADDRESS,ZonaIdronica,NomeEsteso,SHORT, so index 1 is the address, 4 the short
        ' address, 3 the name and 2 the zone. A comma inside any field shifts these indexes.
        AddNode(addressParts(1), addressParts(4), addressParts(3), addressParts(2), False, False)

        Me.Data1.Rows.Item(trascinato).Selected = False
        'Azzera le coordinate del mouse
        dragBoxFromMouseDown = Rectangle.Empty
    End Sub

    ''' <summary>
    ''' This runs on the grid while its drag is in progress, so the tree selection follows the
    ''' cursor and AddNode reads it at the drop.
    ''' </summary>
    Private Sub Data1_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles Data1.QueryContinueDrag
        Dim tPoint As Point
        Dim hit As TreeViewHitTestInfo

        tPoint = Me.TreeView1.PointToClient(Windows.Forms.Cursor.Position)
        hit = TreeView1.HitTest(tPoint)
        ' KeyState bit 8 is the Ctrl key. Dropping with Ctrl held, or away from any node, leaves
        ' no selection, so AddNode starts a new zone with this device as its master.
        If (Not hit.Node Is Nothing) And (e.KeyState And 8) <> 8 Then
            Me.TreeView1.SelectedNode = hit.Node
        Else
            Me.TreeView1.SelectedNode = Nothing
        End If

    End Sub

    Private Sub Data1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Data1.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            If Data1.RowCount = 0 Then Exit Sub
            Dim nodesearch As TreeNode()
            Dim intIdx As Integer
            ' The grid row index is used directly on the Device table, so grid rows must stay in
            ' the same order as the table rows.
            intIdx = Data1.CurrentRow.Index
            ' Kept so Tree_DragDrop can deselect this row after the drop.
            trascinato = intIdx
            ' A device already in the tree has a node named after its address, and such a device
            ' cannot be dragged in again.
            nodesearch = TreeView1.Nodes.Find(Router.Tables("Device").Rows(intIdx).Item("Address"), True)
            ' Rows with Status "Error" cannot be dragged.
            If Router.Tables("Device").Rows(intIdx).Item("Status") = "Error" Then Exit Sub

            ' A drag starts only after a press and once the cursor leaves dragBoxFromMouseDown.
            ' MouseUp and the drop handlers reset the box to Empty.
            If Not dragBoxFromMouseDown = Rectangle.Empty And Not dragBoxFromMouseDown.Contains(e.X, e.Y) And Not Data1.CurrentRow Is Nothing And nodesearch.Length = 0 Then
                Dim dt As DataTable

                dt = Router.Tables("Device")
                Dim strValori As String
                strValori = dt.Rows(intIdx).Item("MAC") & "," & dt.Rows(intIdx).Item("ADDRESS") & "," & dt.Rows(intIdx).Item("ZonaIdronica") & "," & dt.Rows(intIdx).Item("NomeEsteso") & "," & dt.Rows(intIdx).Item("SHORT")
                dt = Nothing
                Data1.DoDragDrop(strValori, DragDropEffects.Copy Or DragDropEffects.Move)
            End If
        End If
    End Sub

    Private Sub Tree_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        Dim tPoint As Point
        Dim hit As TreeViewHitTestInfo

        tPoint = Me.TreeView1.PointToClient(Windows.Forms.Cursor.Position)
        hit = TreeView1.HitTest(tPoint)
        If hit.Node Is Nothing Then
            Exit Sub
        End If
        If hit.Node.Level > 0 Then
            Dim NodePArent As TreeNode
            NodePArent = hit.Node.Parent
            ' A zone's children are its master plus its slaves. At 11 children (1 master + 10
            ' slaves) the zone takes no more drops.
            If (NodePArent.Nodes.Count) >= MAX_IDRONIC_CHILD_DEVICE_NUMBER Then
                e.Effect = DragDropEffects.None
            Else : e.Effect = DragDropEffects.Move
            End If
        Else
            ' Over a zone node the limit is the same 11 children. Below that, the effect stays as
            ' Tree_DragEnter set it.
            If hit.Node.Nodes.Count >= MAX_IDRONIC_CHILD_DEVICE_NUMBER And hit.Node.Level = 0 Then
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub

    Private Sub Tree_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            If TreeView1.Nodes.Count = 0 Then Exit Sub
            If TreeView1.SelectedNode Is Nothing Then Exit Sub

            ' Zone nodes are never dragged out; only masters, slaves and terminals are.
            If TreeView1.SelectedNode.Level = 0 Then
                Exit Sub
            End If
            If Not dragBoxFromMouseDown = Rectangle.Empty And Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then
                Dim selNode As TreeNode
                Dim nodeData As NodeInfo
                selNode = Me.TreeView1.SelectedNode
                nodeData = CType(selNode.Tag, NodeInfo)
                Dim strValori As String
                ' The payload is only the address. Data1_DragDrop finds the row and the
                ' node from it.
                strValori = nodeData.Address
                Me.TreeView1.DoDragDrop(strValori, DragDropEffects.Copy Or DragDropEffects.Move)
                ' DoDragDrop blocks until the drop ends, so FromTree is set only after the drop
                ' has been handled.
                FromTree = True
            End If
        End If
    End Sub

    Private Sub Data1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Data1.DragEnter
        'Stabilisce sono per il tree visualizza qualcosa
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
            e.Effect = Windows.Forms.DragDropEffects.Move
        Else
            e.Effect = Windows.Forms.DragDropEffects.None
        End If
    End Sub

    Private Sub Data1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Data1.DragDrop
        'Drag droppato nella griglia
        'Diversamente da quanto avviene nel cambio zona idronica, qui si deve
        'individuare il device indicato dal drag and drop e determinare
        'se si tratta di una device dicitura "Device"

        Dim drag As String
        Dim RowIndex As Integer
        Dim nodeData As NodeInfo
        Dim NodoCentrale() As TreeNode
        Dim selNode As TreeNode
        drag = e.Data.GetData(System.Windows.Forms.DataFormats.Text).ToString

        TimerChange.Enabled = True

        dragBoxFromMouseDown = Rectangle.Empty
        ' A row dragged from the grid back onto it carries its comma list, not a tree node's address.
        If InStr(drag, ",") > 0 Then Exit Sub
        For RowIndex = 0 To Router.Tables("Device").Rows.Count - 1
            If Router.Tables("Device").Rows(RowIndex).Item("Address") = drag Then Exit For
        Next

        'Verifica se il node da fare dragged si trova nel tree
        'In NodoCentrale ci vanno tutti i node pari all'address trascinato sospeso sopra il tree,
        'la collection dovrà tassativamente contenere solo un'elemento perchè non è concepibile
        'che ci sia più di una device con lo stesso identico address
        NodoCentrale = TreeView1.Nodes.Find(drag, True)

        ' Only the first match is used, so an address must appear on one node only.
        nodeData = CType(NodoCentrale(0).Tag, NodeInfo)
        'Interroga la tipologia di node oggetto delle operazioni di drag and drop
        If nodeData.Type = 0 Then
            selNode = NodoCentrale(0).Parent

            'non è possibile togliere un master se prima non si tolgono tutti i suoi slave
            If selNode.Nodes.Count = 1 Then
                TreeView1.Nodes.Remove(NodoCentrale(0))
                TreeView1.Nodes.Remove(selNode)
                ' Marks the row as taken out of the tree. Button5_Click clears this flag when a
                ' search starts.
                Router.Tables("Device").Rows(RowIndex).Item("Modificato") = "<"

                'Rimuove il node trovato
                'Rende selezionabile la device che non appartiene allo tree
                Me.Data1.Rows(RowIndex).DefaultCellStyle.BackColor = Color.White

                ' Button7 stays enabled only while the tree holds at least one node.
                If TreeView1.Nodes.Count = 0 Then : Me.Button7.Enabled = False : Exit Sub : End If
                Me.Button7.Enabled = True
                Exit Sub
            Else
                MsgBox("You must remove all Slave before remove the Master", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        ' A slave sits in its zone's collection, not in the tree's root one, so it removes itself.
        NodoCentrale(0).Remove() : Me.Data1.Rows(RowIndex).DefaultCellStyle.BackColor = Color.White
        Router.Tables("Device").Rows(RowIndex).Item("Modificato") = "<"

        If TreeView1.Nodes.Count = 0 Then : Me.Button7.Enabled = False
        Else : Me.Button7.Enabled = True
        End If

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim t As TreeNode
        t = TreeView1.SelectedNode
        If t Is Nothing Then Exit Sub
        ' A selected slave is lifted to its zone so the rename applies to the zone.
        If t.Level > 0 Then t = t.Parent : TreeView1.SelectedNode = t
        Dim s As String
        s = InputBox("New Descriptor", "Set Descriptor")
        ' Only the displayed text changes; the zone's NodeInfo keeps its old IdronicZonename.
        t.Text = "Zona Idronica: " + s

    End Sub

#End Region
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The button text holds the search state: "&Start Search" starts a search, and any other
        ' text stops it.
        If Button5.Text = "&Start Search" Then
            'qui ci piazzo il codice che mi avvia la ricerca della devices
            Me.property_mac.Text = ""
            Me.property_short.Text = ""
            Me.property_Address.Text = ""
            Me.property_time.Text = ""
            Me.property_name.Text = ""
            Me.Property_ZoneName.Text = ""
            Me.property_softrel.Text = ""
            Me.Label4.Text = ""

            Me.GroupBox1.Enabled = False
            Me.GroupBox2.Enabled = False
            Me.Button4.Enabled = False
            Me.Button9.Enabled = False
            Me.Button10.Enabled = False
            Me.Button11.Enabled = False
            Me.Button13.Enabled = False
            Me.Button5.Text = "&Stop Search"
            ResetSnifferTable()
            Dim rowIndex As Integer
            For rowIndex = 0 To Router.Tables("Device").Rows.Count - 1
                'pulisce lo stato delle device
                Router.Tables("Device").Rows(rowIndex).Item("Modificato") = ""
            Next
            ' From here on the text no longer matches "&Start Search", so the next click stops the
            ' search.
            Me.Button5.Text = "Stop Search"

            CommLog.AddNormalString("-> Init Sniffer Table", Color.Blue)
            ' TimerChange stays off during the search; Data1_DragDrop turns it back on.
            TimerChange.Enabled = False
            Me.Button4.BackColor = System.Drawing.Color.FromName("Control")

            Call StartSearch()
        Else
            'qui va il codice che annulla la ricerca
            For ijk As Integer = 0 To Router.Tables("Device").Rows.Count - 1
                ' Clearing Status also removes any "Error" mark, so those rows become draggable
                ' again. The cleared ZonaIdronica also leaves the drag payload with an empty zone.
                Router.Tables("Device").Rows(ijk).Item("Dominio") = ""
                Router.Tables("Device").Rows(ijk).Item("ZonaIdronica") = ""
                Router.Tables("Device").Rows(ijk).Item("NomeEsteso") = ""
                Router.Tables("Device").Rows(ijk).Item("Status") = ""
            Next
            StopReadData()
            CommLog.AddNormalString("-> Stop Search device", Color.Blue)
        End If
    End Sub
End Class
