' Pushes pending device changes over the serial link, rebuilds the network tree from the Device
' table in Router, saves and loads that table as XML, and paints the link-quality and row-type
' styling of the device grid. The Device table is the shared state throughout. Its new* columns
' hold values waiting to be written, and TimerWrite sends them one device per tick, strings before
' configuration. Its Type, Address, AddressMaster and s1..s10 columns drive UpdateTree. Loading
' clears the tree, rebuilds it and starts TimerChange. The test button blanks Link and Status,
' which the grid painter reads, and starts TestTimer.
Imports System.Drawing.Printing
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Network_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick sends at most one message, for the first device row that still has a pending
    ''' string or configuration, and then stops the timer. When no row is pending it shuts the write
    ''' cycle down and restores the idle display.
    ''' </summary>
    Private Sub TimerWrite_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWrite.Tick
        Dim dataBuffer As Byte(), valore As Integer
        Dim m As SerialPortManagerControl.MessageFromPC
        Dim i As Integer
        ' Once the timer is enabled again, the next pass comes 500 ms later.
        TimerWrite.Interval = 500
        ' Only the first matching row is handled on this tick. String writes for every device are
        ' sent before any configuration write, because the configuration branch is reached only
        ' when no row has a newDomain.
        Dim matchingRows As DataRow() = Router.Tables("Device").Select("newDomain <> ''")
        If matchingRows.Length > 0 Then

            ProgressForm.Label1.Text = "Write String to device " & matchingRows(0).Item("Address") & "... please wait"
            CommLog.AddNormalString("-> Write String informations to device " & matchingRows(0).Item("Address"), Color.Blue)
            m.Adr = CInt(matchingRows(0).Item("Address"))
            m.Com = Command.COMMAND_Write_Sequential_Data
            m.Len = 51
            ' ReDim leaves every byte zero, so unused characters in each 16-byte field go out as
            ' zero padding.
            ReDim dataBuffer(51)
            dataBuffer(0) = &H30
            dataBuffer(1) = 0
            dataBuffer(2) = &HC0
            Dim s As String = CStr(matchingRows(0).Item("newDomain"))
            Dim char1 As Integer = 0
            ' Copies characters 0..15 of the domain into bytes 3..18. Longer text is cut at 16
            ' characters, and shorter text leaves the rest zero. For example, "Casa" fills bytes
            ' 3..6, and bytes 7..18 stay 0.
            While True
                If char1 < s.Length Then dataBuffer(char1 + 3) = Asc(s.Chars(char1))
                char1 = char1 + 1
                If (char1 > 15) Then
                    Exit While
                End If
            End While
            ' The zone name goes into bytes 19..34 with the same 16-character rule.
            s = CStr(matchingRows(0).Item("newZonaIdronica"))
            char1 = 0
            While True
                If char1 < s.Length Then dataBuffer(char1 + 19) = Asc(s.Chars(char1))
                char1 = char1 + 1
                If (char1 > 15) Then
                    Exit While
                End If
            End While
            ' The extended name goes into bytes 35..50, the last text field of the buffer.
            s = CStr(matchingRows(0).Item("newNomeEsteso"))
            char1 = 0
            While True
                If char1 < s.Length Then dataBuffer(char1 + 35) = Asc(s.Chars(char1))
                char1 = char1 + 1
                If (char1 > 15) Then
                    Exit While
                End If
            End While
            m.dataBuffer = dataBuffer
            Serial.SerialManager.SendSerialMessage(m, 5000)
            ' SCRITTURA_STRINGHE_DEVICE and the stopped timer mean a string write is outstanding. This timer sends
            ' nothing more until it is enabled again.
            Status = SystemStatus.SCRITTURA_STRINGHE_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            TimerWrite.Enabled = False
            Exit Sub
        End If
        ' The configuration write is 38 bytes, indices 0..37, with a 3-byte header followed by the
        ' fields below.
        matchingRows = Router.Tables("Device").Select("newType <> ''")
        If matchingRows.Length > 0 Then

            ProgressForm.Label1.Text = "Write Configuration to device " & matchingRows(0).Item("Address") & "... please wait"
            CommLog.AddNormalString("-> Write Configurations informations to device " & matchingRows(0).Item("Address"), Color.Blue)
            m.Adr = CInt(matchingRows(0).Item("Address"))
            m.Com = Command.COMMAND_Write_Sequential_Data
            ReDim dataBuffer(37)
            m.Len = 38
            dataBuffer(0) = &H23
            dataBuffer(1) = 0
            dataBuffer(2) = &H80
            ' NewType "125", "126" and "127" map to codes 0, 1 and 2. Any other value leaves byte
            ' 3 at its ReDim zero.
            If (matchingRows(0).Item("NewType") = "125") Then dataBuffer(3) = 0
            If (matchingRows(0).Item("NewType") = "126") Then dataBuffer(3) = 1
            If (matchingRows(0).Item("NewType") = "127") Then dataBuffer(3) = 2
            ' Only the exact string "False" sends 0. Every other value of NewAccessPoint sends 1.
            If matchingRows(0).Item("NewAccessPoint") = "False" Then dataBuffer(4) = 0 Else dataBuffer(4) = 1
            dataBuffer(5) = CByte(matchingRows(0).Item("newTXAccessPoint"))
            Dim xstr As String
            ' Counts how many of the ten slots NewS1..NewS10 are above zero. For example, NewS1=5,
            ' NewS2=7 and the rest 0 give 2 in byte 6. valore is a local, so it starts at 0 on
            ' each tick.
            For i = 0 To 9
                xstr = "NewS" & CStr(i + 1)
                If matchingRows(0).Item(xstr) > 0 Then
                    valore = valore + 1
                End If
            Next i
            dataBuffer(6) = CByte(valore)
            ' Bytes 7..16 carry the ten slot values in order, including the zero ones. CByte
            ' throws if a value is outside 0..255.
            dataBuffer(7) = CByte(matchingRows(0).Item("NewS1"))
            dataBuffer(8) = CByte(matchingRows(0).Item("NewS2"))
            dataBuffer(9) = CByte(matchingRows(0).Item("NewS3"))
            dataBuffer(10) = CByte(matchingRows(0).Item("NewS4"))
            dataBuffer(11) = CByte(matchingRows(0).Item("NewS5"))
            dataBuffer(12) = CByte(matchingRows(0).Item("NewS6"))
            dataBuffer(13) = CByte(matchingRows(0).Item("NewS7"))
            dataBuffer(14) = CByte(matchingRows(0).Item("NewS8"))
            dataBuffer(15) = CByte(matchingRows(0).Item("NewS9"))
            dataBuffer(16) = CByte(matchingRows(0).Item("NewS10"))
            dataBuffer(17) = CByte(matchingRows(0).Item("NewAddressMaster"))
            ' Each na1..na10 is a hex string split into a high and low byte, giving ten big-endian
            ' pairs in bytes 18..37.
            Try
                dataBuffer(18) = SHORT_HI(CStr(matchingRows(0).Item("na1")))
                dataBuffer(19) = SHORT_LO(CStr(matchingRows(0).Item("na1")))
                dataBuffer(20) = SHORT_HI(CStr(matchingRows(0).Item("na2")))
                dataBuffer(21) = SHORT_LO(CStr(matchingRows(0).Item("na2")))
                dataBuffer(22) = SHORT_HI(CStr(matchingRows(0).Item("na3")))
                dataBuffer(23) = SHORT_LO(CStr(matchingRows(0).Item("na3")))
                dataBuffer(24) = SHORT_HI(CStr(matchingRows(0).Item("na4")))
                dataBuffer(25) = SHORT_LO(CStr(matchingRows(0).Item("na4")))
                dataBuffer(26) = SHORT_HI(CStr(matchingRows(0).Item("na5")))
                dataBuffer(27) = SHORT_LO(CStr(matchingRows(0).Item("na5")))
                dataBuffer(28) = SHORT_HI(CStr(matchingRows(0).Item("na6")))
                dataBuffer(29) = SHORT_LO(CStr(matchingRows(0).Item("na6")))
                dataBuffer(30) = SHORT_HI(CStr(matchingRows(0).Item("na7")))
                dataBuffer(31) = SHORT_LO(CStr(matchingRows(0).Item("na7")))
                dataBuffer(32) = SHORT_HI(CStr(matchingRows(0).Item("na8")))
                dataBuffer(33) = SHORT_LO(CStr(matchingRows(0).Item("na8")))
                dataBuffer(34) = SHORT_HI(CStr(matchingRows(0).Item("na9")))
                dataBuffer(35) = SHORT_LO(CStr(matchingRows(0).Item("na9")))
                dataBuffer(36) = SHORT_HI(CStr(matchingRows(0).Item("na10")))
                dataBuffer(37) = SHORT_LO(CStr(matchingRows(0).Item("na10")))
            Catch ex As Exception
                ' A value that cannot be parsed as hex drops this device's configuration by
                ' blanking NewType, so the row no longer matches the filter. The timer stays
                ' enabled so the next tick moves on to the next pending device instead of retrying
                ' this one.
                matchingRows(0).Item("NewType") = ""
                TimerWrite.Enabled = True
                Exit Sub
            End Try
            m.dataBuffer = dataBuffer
            Serial.SerialManager.SendSerialMessage(m, 5000)
            Status = SystemStatus.SCRITTURA_CONFIG_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            TimerWrite.Enabled = False
            Exit Sub
        End If
        ' Nothing is left to write, so both timers stop, the status returns to idle and
        ' TimerChange works the pending state out again from what the devices now hold.
        TimerLamp.Enabled = False
        TimerWrite.Enabled = False
        TimerChange.Enabled = True
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        Label3.Text = "Data ready"
        Label3.BackColor = Color.FromName("Control")
        Label3.ForeColor = Color.Black
        ProgressForm.Label1.Text = "Update Network Structure viewer"
        ' Closing the progress window ends the visible write sequence.
        ProgressForm.Close()
    End Sub

    ''' <summary>
    ''' Parses the string as hexadecimal and keeps bits 8..15. For example, "1A2B" is 6699, masking
    ''' gives &amp;H1A00, and dividing by 256 gives 26 (&amp;H1A). The division is exact because the
    ''' low byte is already cleared. Text that is not hex throws, which the configuration branch
    ''' catches.
    ''' </summary>
    Private Function SHORT_HI(ByVal shortaddress As String) As Byte
        Dim x As Integer
        x = CInt("&H" & shortaddress)
        x = x And &HFF00
        x = CInt(x / 256)
        Return CByte(x)
    End Function

    ''' <summary>
    ''' Parses the string as hexadecimal and keeps only the low 8 bits. For example, "1A2B" gives
    ''' &amp;H2B, which is 43.
    ''' </summary>
    Private Function SHORT_LO(ByVal shortaddress As String) As Byte
        Dim x As Integer
        x = CInt("&H" & shortaddress)
        x = x And &HFF
        Return CByte(x)
    End Function

    ''' <summary>
    ''' Builds the tree in four passes over the Device table. Masters come first, then offline
    ''' placeholder masters for slaves whose master row is absent, then slaves under their master,
    ''' and finally offline placeholders for master slots that name an address with no node. Nodes
    ''' are found by their address key through Nodes.Find, so each pass depends on the nodes added
    ''' by the earlier ones.
    ''' </summary>
    Private Sub UpdateTree()
        ' Masters go in as new zones only with no selection; Mono keeps a selection past Nodes.Clear.
        TreeView1.SelectedNode = Nothing
        TimerLamp.Enabled = False
        Button4.BackColor = Color.FromName("Control")
        Dim i, k As Integer
        Dim ndata As NodeInfo
        Dim node1 As New TreeNode
        Dim nodes1 As TreeNode()
        Dim nodeMaster As TreeNode
        Dim addr As Integer
        Dim ostr As String
        Dim masterRows As DataRow()
        Dim matchingRows As DataRow() = Router.Tables("Device").Select("Type = 'Master'")
        For i = 0 To matchingRows.Length - 1
            ndata = New NodeInfo
            node1 = New TreeNode()
            ndata.IdronicZonename = CStr(matchingRows(i).Item("ZonaIdronica"))
            ndata.Address = CInt(matchingRows(i).Item("Address"))
            ndata.ShortAddress = CStr(matchingRows(i).Item("Short"))
            ndata.Name = CStr(matchingRows(i).Item("NomeEsteso"))
            ndata.MasterAddress = CInt(matchingRows(i).Item("AddressMaster"))
            ndata.HasAccessPoint = CBool(matchingRows(i).Item("AccessPoint"))
            ndata.TimeAccessPoint = CInt(matchingRows(i).Item("TimeTXAccessPoint"))
            ndata.Type = 0
            ndata.Offline = False
            If matchingRows(i).Item("Terminale") = 1 Then
                ndata.HasTerminal = True
            Else
                ndata.HasTerminal = False
            End If
            ' If a master's address is already in the tree, the whole rebuild returns here. That
            ' is why the load handler clears the tree before calling this.
            If TreeView1.Nodes.Find(CStr(ndata.Address), True).Length > 0 Then Exit Sub
            node1 = AddNode(CStr(ndata.Address), ndata.ShortAddress, ndata.Name, ndata.IdronicZonename, ndata.Offline, ndata.HasTerminal)
            node1.Tag = ndata
            ' The parent that AddNode attached the master to receives a copy of the master's
            ' access-point settings, so the parent's NodeInfo mirrors them.
            nodeMaster = node1.Parent
            Dim ndata2 As NodeInfo = CType(nodeMaster.Tag, NodeInfo)
            ndata2.HasAccessPoint = ndata.HasAccessPoint
            ndata2.TimeAccessPoint = ndata.TimeAccessPoint
            nodeMaster.Tag = ndata2
            addr = ndata.Address
            For k = 0 To Router.Tables("Device").Rows.Count - 1
                If Router.Tables("Device").Rows(k).Item("Address") = addr Then Exit For
            Next k
        Next i
        matchingRows = Router.Tables("Device").Select("Type = 'Slave'")
        If matchingRows.Length > 0 Then
            For i = 0 To matchingRows.Length - 1
                addr = CInt(matchingRows(i).Item("AddressMaster"))
                masterRows = Router.Tables("Device").Select("Type = 'Master' AND Address = '" & CStr(addr) & "'")
                If masterRows.Length = 0 Then
                    masterRows = Router.Tables("Device").Select("Type = 'Slave' AND AddressMaster = '" & CStr(addr) & "'")
                    If masterRows.Length > 0 Then
                        ndata = New NodeInfo
                        node1 = New TreeNode()
                        ndata.IdronicZonename = CStr(masterRows(0).Item("ZonaIdronica"))
                        ndata.Address = addr
                        ndata.Name = "?"
                        ndata.MasterAddress = 0
                        ndata.HasAccessPoint = False
                        ndata.TimeAccessPoint = 0
                        ndata.Type = 0
                        ndata.Offline = True
                        ' Several orphan slaves can share one missing master. The Find check makes
                        ' sure only one placeholder is added per address.
                        If TreeView1.Nodes.Find(CStr(ndata.Address), True).Length = 0 Then
                            node1 = AddNode(CStr(ndata.Address), ndata.ShortAddress, ndata.Name, ndata.IdronicZonename, ndata.Offline, False)
                            node1.Tag = ndata
                        End If
                    End If
                End If
            Next i
        End If
        matchingRows = Router.Tables("Device").Select("Type = 'Slave'")
        For i = 0 To matchingRows.Length - 1
            ndata = New NodeInfo
            node1 = New TreeNode()
            ndata.IdronicZonename = CStr(matchingRows(i).Item("ZonaIdronica"))
            ndata.Address = CInt(matchingRows(i).Item("Address"))
            ndata.ShortAddress = CStr(matchingRows(i).Item("Short"))
            ndata.Name = CStr(matchingRows(i).Item("NomeEsteso"))
            ndata.MasterAddress = CInt(matchingRows(i).Item("AddressMaster"))
            ndata.HasAccessPoint = CBool(matchingRows(i).Item("AccessPoint"))
            ndata.TimeAccessPoint = CInt(matchingRows(i).Item("TimeTXAccessPoint"))
            ndata.Type = 1
            ndata.Offline = False
            ' AddNode places the new node under the selected node, so selecting the master first
            ' makes the slave its child. Slaves whose master is still absent are skipped.
            nodes1 = TreeView1.Nodes.Find(CStr(matchingRows(i).Item("AddressMaster")), True)
            If nodes1.Length > 0 Then
                node1 = nodes1(0)
                TreeView1.SelectedNode = node1
                node1 = AddNode(CStr(ndata.Address), ndata.ShortAddress, ndata.Name, ndata.IdronicZonename, ndata.Offline, False)
                node1.Tag = ndata
                addr = ndata.Address
                For k = 0 To Router.Tables("Device").Rows.Count - 1
                    If Router.Tables("Device").Rows(k).Item("Address") = addr Then Exit For
                Next k
            End If
        Next i
        matchingRows = Router.Tables("Device").Select("Type = 'Master'")
        If matchingRows.Length > 0 Then
            For i = 0 To matchingRows.Length - 1
                For k = 1 To 10
                    ostr = CStr(matchingRows(i).Item("s" & CStr(k)))
                    ' A slot value of "0" means the slot is empty. Any other value is a slave
                    ' address the master expects.
                    If ostr <> "0" Then
                        nodes1 = TreeView1.Nodes.Find(ostr, True)
                        ' The slot names an address with no node in the tree. An offline "?" slave
                        ' with short address "0000" is created for it, so the tree shows every
                        ' configured slot.
                        If nodes1.Length = 0 Then
                            nodes1 = TreeView1.Nodes.Find(CStr(matchingRows(i).Item("Address")), True)
                            TreeView1.SelectedNode = nodes1(0)
                            node1 = AddNode(ostr, "0000", "?", CStr(matchingRows(i).Item("ZonaIdronica")), True, False)
                            ndata = New NodeInfo
                            ndata.IdronicZonename = CStr(matchingRows(i).Item("ZonaIdronica"))
                            ndata.Address = CInt(ostr)
                            ndata.ShortAddress = "0000"
                            ndata.Name = "?"
                            ndata.MasterAddress = CInt(matchingRows(i).Item("Address"))
                            ndata.HasAccessPoint = False
                            ndata.TimeAccessPoint = 0
                            ndata.Type = 1
                            ndata.Offline = True
                            node1.Tag = ndata
                            ' The placeholder takes its slot's place among the zone's slaves, so the
                            ' slot order is kept when the master is written.
                            node1.Remove()
                            ' Math.Min keeps the index valid, because Insert throws past Count.
                            ' For example, slot k=3 goes to index 3 when the parent has 5
                            ' children, and to the end, index 2, when it has 2.
                            nodes1(0).Parent.Nodes.Insert(Math.Min(k, nodes1(0).Parent.Nodes.Count), node1)
                        End If
                    End If
                Next k
            Next i
        End If
        TreeView1.Refresh()
        ' Button7 is usable only while the tree holds at least one node.
        If TreeView1.Nodes.Count = 0 Then
            Button7.Enabled = False
        Else
            Button7.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Disables this form and opens the device search window as a child of MainForm.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Enabled = False
        NewDevice.MdiParent = MainForm
        NewDevice.Show()
        CommLog.AddNormalString("-> Search new device", Color.Blue)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FirmwareUpgrade.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the whole Device table as XML in the file the user picks. Nothing is written if the
    ''' dialog is cancelled.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim result As DialogResult
        Dim i As Integer
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.Title = "Save configuration as"
        SaveFileDialog1.Filter = "Config files (*.cfg)|*.cfg|All files (*.*)|*.*"
        result = SaveFileDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            ' Every Modificato mark is cleared before saving, so a loaded file starts with no row
            ' flagged as modified.
            For i = 0 To Router.Tables("Device").Rows.Count - 1
                Router.Tables("Device").Rows(i).Item("Modificato") = ""
            Next i
            ' The terminal variable counts for the whole network travel in row 0. The load handler
            ' reads them back from the same row. An empty table is saved without them.
            If Router.Tables("Device").Rows.Count > 0 Then
                Router.Tables("Device").Rows(0).Item("dignum") = SnifferData.TerminalDigitalVariables
                Router.Tables("Device").Rows(0).Item("intnum") = SnifferData.TerminalIntegerVariables
                Router.Tables("Device").Rows(0).Item("ananum") = SnifferData.TerminalAnalogVariables
            End If
            Router.Tables("Device").WriteXml(SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the Device table with the chosen file's rows and rebuilds the tree and labels from
    ''' them. The file must hold columns that ReadXml can map onto this table.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim result As DialogResult
        Dim i As Integer
        OpenFileDialog1.Title = "Load configuration"
        OpenFileDialog1.Filter = "Config files (*.cfg)|*.cfg|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        result = OpenFileDialog1.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            Router.Tables("Device").Clear()
            Router.Tables("Device").ReadXml(OpenFileDialog1.FileName)
            ' Loaded rows start unmodified, matching how they were saved.
            For i = 0 To Router.Tables("Device").Rows.Count - 1
                Router.Tables("Device").Rows(i).Item("Modificato") = ""
            Next i
            ' EnableChange is lowered and the tree emptied before UpdateTree. Emptying matters
            ' because UpdateTree stops at the first master it finds already present.
            EnableChange = False
            TreeView1.Nodes.Clear()
            UpdateTree()
            TimerChange.Enabled = True
            ' The domain label and the terminal variable counts come from row 0. An empty file
            ' leaves the previous values in place.
            If Router.Tables("Device").Rows.Count > 0 Then
                Label4.Text = CStr(Router.Tables("Device").Rows(0).Item("Dominio"))
                SnifferData.TerminalDigitalVariables = CInt(Router.Tables("Device").Rows(0).Item("dignum"))
                SnifferData.TerminalIntegerVariables = CInt(Router.Tables("Device").Rows(0).Item("intnum"))
                SnifferData.TerminalAnalogVariables = CInt(Router.Tables("Device").Rows(0).Item("ananum"))
            End If
        End If
    End Sub

    Private Sub property_name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles property_name.KeyPress, Property_ZoneName.KeyPress, property_time.KeyPress
        ' Enter (&HD) in any of the three property boxes commits the edit immediately, without
        ' waiting for focus to leave.
        If Asc(e.KeyChar) = &HD Then
            UpdateNodeProperty()
        End If
    End Sub


    ''' <summary>
    ''' Leaving any property editor also commits its value, so an edit is kept whether it ends with
    ''' Enter or with a focus change.
    ''' </summary>
    Private Sub property_name_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles property_name.Leave
        UpdateNodeProperty()
    End Sub

    Private Sub Property_ZoneName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Property_ZoneName.Leave
        UpdateNodeProperty()
    End Sub

    Private Sub ComboBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.Leave
        UpdateNodeProperty()
    End Sub

    Private Sub property_time_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles property_time.Leave
        UpdateNodeProperty()
    End Sub

    ''' <summary>
    ''' Blanking Link and Status on every row clears the grid's signal indicators, because the
    ''' painter skips empty Link cells. TestTimer then runs the test and the label shows red until
    ''' it finishes.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim i As Integer
        For i = 0 To Router.Tables("Device").Rows.Count - 1
            Router.Tables("Device").Rows(i).Item("Link") = ""
            Router.Tables("Device").Rows(i).Item("Status") = ""
        Next i
        TestTimer.Enabled = True
        Label3.Text = "Test in progress, wait..."
        Label3.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Draws column 8 as a three-light signal indicator with a dBm figure, and applies per-row
    ''' colours based on the device type when column 4 paints. Other columns are left to the grid's
    ''' default painting.
    ''' </summary>
    Private Sub Data1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Data1.CellPainting
        Dim gridBrush, backColorBrush As SolidBrush
        Dim gridLinePen As Pen
        Dim rect As Rectangle
        Dim offset, val As Integer
        Dim cellRect As System.Drawing.Rectangle = e.CellBounds
        rect = New Rectangle(cellRect.X + 4, e.CellBounds.Y + 4, 60, 9)
        backColorBrush = New SolidBrush(e.CellStyle.BackColor)
        gridBrush = New SolidBrush(Me.Data1.GridColor)
        gridLinePen = New Pen(gridBrush)
        ' The header row (index -1) and grid rows beyond the table, such as the new-row
        ' placeholder, are left to default painting.
        If e.RowIndex < 0 Then Exit Sub
        If e.RowIndex > Router.Tables("Device").Rows.Count - 1 Then Exit Sub
        Try
            If e.ColumnIndex = 8 Then
                If Router.Tables("Device").Rows.Count = 0 Then Exit Sub
                If Router.Tables("Device").Rows(e.RowIndex).Item("Link") = "" Then Exit Sub
                ' A Link that CInt cannot convert throws before anything is drawn. The empty Catch
                ' then leaves the grid to paint the cell itself, because e.Handled stays False.
                val = CInt(Router.Tables("Device").Rows(e.RowIndex).Item("Link"))
                ' Values of 128 and above are read as a negative signed byte, giving offset =
                ' -(256 - Link) dBm and a bar level of 90 - magnitude. For example, Link 200 gives
                ' -56 dBm and level 34, which is green. Link 170 gives -86 dBm and level 4, which
                ' is yellow. Values below 128 keep offset 0 and use Link as the level directly.
                If val >= 128 Then
                    val = 256 - val
                    offset = val * (-1)
                    val = val - 30
                    val = 60 - val
                End If
                ' The level is clamped to 0..60. For example, Link 160 gives magnitude 96 and
                ' level -6, which becomes 0, which is red.
                If val > 60 Then val = 60
                If val < 0 Then val = 0

                ' The cell's background is repainted by hand, so the selected row must be given
                ' its selection colour here or it would look unselected.
                If (Me.Data1.SelectedRows.Count > 0) AndAlso (Me.Data1.SelectedRows(0).Index = e.RowIndex) Then
                    backColorBrush = New SolidBrush(e.CellStyle.SelectionBackColor)
                End If
                e.Graphics.FillRectangle(backColorBrush, e.CellBounds)
                ' The bottom and right grid lines are redrawn because the full-cell fill covers
                ' them.
                e.Graphics.DrawLine(gridLinePen, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
                e.Graphics.DrawLine(gridLinePen, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom)
                e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 5, e.CellBounds.Y + 3, 10, 10)
                e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 20, e.CellBounds.Y + 3, 10, 10)
                e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 35, e.CellBounds.Y + 3, 10, 10)

                ' Exactly one light is filled: the right one green for level 20 or more, the
                ' middle one yellow for 3..19, and the left one red below 3.
                If val >= 20 Then
                    e.Graphics.FillEllipse(Brushes.LightGreen, e.CellBounds.X + 35, e.CellBounds.Y + 3, 10, 10)
                    e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 35, e.CellBounds.Y + 3, 10, 10)
                ElseIf val >= 3 Then
                    e.Graphics.FillEllipse(Brushes.Yellow, e.CellBounds.X + 20, e.CellBounds.Y + 3, 10, 10)
                    e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 20, e.CellBounds.Y + 3, 10, 10)
                ElseIf val < 3 Then
                    e.Graphics.FillEllipse(Brushes.Red, e.CellBounds.X + 5, e.CellBounds.Y + 3, 10, 10)
                    e.Graphics.DrawEllipse(Pens.Black, e.CellBounds.X + 5, e.CellBounds.Y + 3, 10, 10)
                End If
                If Not (e.Value Is Nothing) Then
                    e.Graphics.DrawString(CStr(offset) & "dBm", e.CellStyle.Font, Brushes.Black, e.CellBounds.X + 50, e.CellBounds.Y + 2, StringFormat.GenericDefault)
                End If
                ' Setting Handled stops the grid from painting the cell's own text over the
                ' drawing.
                e.Handled = True

            ElseIf e.ColumnIndex = 4 Then
                ' The style is set on the whole row, so the colours apply to every cell of the
                ' row, not only column 4. Masters get bold Courier on beige, slaves black on
                ' white, and routers gray on white.
                If Router.Tables("Device").Rows(e.RowIndex).Item("Type") = STR_MASTER Then
                    Data1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Chocolate
                    Data1.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Beige
                    Data1.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Courier New", 8, FontStyle.Bold)
                End If
                If Router.Tables("Device").Rows(e.RowIndex).Item("Type") = STR_SLAVE Then
                    Data1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
                    Data1.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If
                If Router.Tables("Device").Rows(e.RowIndex).Item("Type") = "Router" Then
                    Data1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Gray
                    Data1.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
