''' <summary>
''' Adds new devices to the network: they are searched on the service network (JUMP_TO_SERVICE_NETWORK,
''' then 52/51 with RICERCA_ROUTER_NEW), each enabled row is initialised and moved to the main network
''' (RICHIESTA_INIZIALIZZAZIONE_DEVICE and RICHIESTA_CAMBIO_NETWORK, driven by TimerCheck), then the
''' sniffer goes back to the old network (JUMP_TO_OLD_NETWORK).
''' </summary>
Public Class NewDevice
    Public serviceChannel As Integer
    Public servicePanID As Integer

    ' The main network, remembered before the sniffer leaves it.
    Dim oldChannel As Integer
    Dim oldPanID As Integer
    ' True once the sniffer was sent away from the main network.
    Dim networkLeft As Boolean = False
    ' Rows counted when the last 52 was sent: the search ends after a round that adds none.
    Dim lastCount As Integer
    ' Address and RequestStatus of the row the last frame was sent for: TimerCheck waits while
    ' that row has not moved on.
    Dim stepSent As String = ""

    Private Sub NewDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oldChannel = SnifferData.Channel
        oldPanID = SnifferData.panID
        ShowServiceNetwork()
    End Sub

    Private Sub NewDevice_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ShowServiceNetwork()
    End Sub

    Private Sub ShowServiceNetwork()
        Label1.Text = "Service Network: Channel " & serviceChannel & "  PanID 0x" & Hex(servicePanID).PadLeft(4, "0"c) & _
            "      Main Network: Channel " & oldChannel & "  PanID 0x" & Hex(oldPanID).PadLeft(4, "0"c)
    End Sub

    ''' <summary>
    ''' Opens the network finder in its service mode: its Button2 then sends 110 with CHANGE_SERVICE_NETWORK and
    ''' Serial.vb stores the chosen network in serviceChannel and servicePanID.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        networkLeft = True
        Network_Finder.MdiParent = MainForm
        Network_Finder.Show()
        Network_Finder.Button2.Text = "Set Service"
        Network_Finder.BringToFront()
    End Sub

    ''' <summary>
    ''' Takes the sniffer to the service network (JUMP_TO_SERVICE_NETWORK); Serial.vb then calls
    ''' StartSearch.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowServiceNetwork()
        networkLeft = True
        Button3.Enabled = False
        Label2.Text = "Jump to service network..."
        SendCommand(0, Command.COMMAND_Associate, New Byte() {serviceChannel, servicePanID \ 256, servicePanID And 255})
        CommLog.AddNormalString("-> Jump to service network", Color.Blue)
        Status = SystemStatus.RICHIESTA_ASSOCIAZIONE
        SecondaryStatus = SystemStatus.JUMP_TO_SERVICE_NETWORK
    End Sub

    ''' <summary>
    ''' Lists the devices of the network the sniffer is on: TimerCheck asks for the addresses (52
    ''' with RICERCA_ROUTER_NEW) until a round adds no row; Serial.vb then asks 51 for each new one.
    ''' </summary>
    Public Sub StartSearch()
        NewRouter.Tables("Device").Clear()
        lastCount = -1
        Label2.Text = "Search new devices..."
        Status = SystemStatus.RICERCA_ROUTER_NEW
        SecondaryStatus = SystemStatus.IDLE
        TimerCheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts the initialisation of the enabled rows.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DataGridView1.EndEdit()
        BindingContext(NewRouter, "Device").EndCurrentEdit()
        stepSent = ""
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        TimerCheck.Enabled = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Search (RICERCA_ROUTER_NEW): one 52 a tick until a round adds no row. Otherwise the first
    ''' enabled row not yet moved is made the current row and gets its next step: 83 with
    ''' RICHIESTA_INIZIALIZZAZIONE_DEVICE / RICHIESTA_INIZIALIZZAZIONE_CONFIG (Serial.vb goes on with
    ''' the configuration write and 111), 83 with RICHIESTA_CAMBIO_NETWORK once "selection_received",
    ''' 99 with RICHIESTA_CAMBIO_NETWORK once "router_initialize_sent". When
    ''' no enabled row is left the window closes and the sniffer goes back to the old network.
    ''' </summary>
    Private Sub TimerCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCheck.Tick
        Dim k() As Byte = Nothing, i As Integer, s As String, com As Integer
        Dim r() As DataRow

        If Status = SystemStatus.RICERCA_ROUTER_NEW Then
            If NewRouter.Tables("Device").Rows.Count = lastCount Then
                TimerCheck.Enabled = False
                Status = SystemStatus.IDLE
                Label2.Text = "Devices found = " & lastCount
                Button3.Enabled = lastCount > 0
                CommLog.AddNormalString("<- Search of new devices ended", Color.Green)
                Exit Sub
            End If
            lastCount = NewRouter.Tables("Device").Rows.Count
            SendCommand(0, Command.COMMAND_Indirizzi_Disponibili, Nothing, 500)
            Exit Sub
        End If

        r = NewRouter.Tables("Device").Select("Enabled=true AND RequestStatus<>'router_change_network_success!'")
        If r.Length = 0 Then
            TimerCheck.Enabled = False
            refreshList = True
            Me.Close()
            Exit Sub
        End If

        ' Serial.vb's RICHIESTA_INIZIALIZZAZIONE_DEVICE reads the address from the current row.
        i = NewRouter.Tables("Device").Rows.IndexOf(r(0))
        DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(0)

        ' Still waiting for the reply to the frame sent for this row and state.
        If stepSent = r(0)("Address") & "/" & r(0)("RequestStatus") Then Exit Sub
        stepSent = r(0)("Address") & "/" & r(0)("RequestStatus")

        ProgressForm.MdiParent = MainForm
        ProgressForm.Show()
        Select Case r(0)("RequestStatus")
            Case "selection_received"
                ' The main network's domain (the one Network_Data read) goes into the device's
                ' strings at 0xC0; zone and name stay empty.
                k = New Byte(50) {}
                k(0) = &H30
                k(1) = 0
                k(2) = &HC0
                s = Network_Data.Label4.Text
                If s.StartsWith("-") Then s = ""
                For i = 0 To Math.Min(s.Length, 16) - 1
                    k(i + 3) = Asc(s.Chars(i))
                Next
                com = Command.COMMAND_Write_Sequential_Data
                Status = SystemStatus.RICHIESTA_CAMBIO_NETWORK
                SecondaryStatus = SystemStatus.IDLE
                ProgressForm.Label1.Text = "Send router information to device " & r(0)("Address") & "... please wait"
            Case "router_initialize_sent"
                ' The device moves to the network that 111 gave it.
                com = Command.COMMAND_Trig_Command
                Status = SystemStatus.RICHIESTA_CAMBIO_NETWORK
                SecondaryStatus = SystemStatus.IDLE
                ProgressForm.Label1.Text = "Change network of device " & r(0)("Address") & "... please wait"
            Case Else
                ' The device's strings at 0xC0 are cleared; Serial.vb's RICHIESTA_INIZIALIZZAZIONE_DEVICE goes on
                ' with the
                ' configuration write and 111, whose reply enables this timer again.
                TimerCheck.Enabled = False
                k = New Byte(50) {}
                k(0) = &H30
                k(1) = 0
                k(2) = &HC0
                com = Command.COMMAND_Write_Sequential_Data
                Status = SystemStatus.RICHIESTA_INIZIALIZZAZIONE_DEVICE
                SecondaryStatus = SystemStatus.RICHIESTA_INIZIALIZZAZIONE_CONFIG
                ProgressForm.Label1.Text = "Init device " & r(0)("Address") & "... please wait"
        End Select
        CommLog.AddNormalString("-> " & ProgressForm.Label1.Text, Color.Blue)
        SendCommand(r(0)("Address"), com, k)
    End Sub

    ''' <summary>
    ''' Back to the old network (JUMP_TO_OLD_NETWORK; a search of it follows when refreshList is set) and
    ''' Network_Data can be used again.
    ''' </summary>
    Private Sub NewDevice_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        TimerCheck.Enabled = False
        If networkLeft = True Then
            SendCommand(0, Command.COMMAND_Associate, New Byte() {oldChannel, oldPanID \ 256, oldPanID And 255})
            CommLog.AddNormalString("-> Back to the old network", Color.Blue)
            Status = SystemStatus.RICHIESTA_ASSOCIAZIONE
            SecondaryStatus = SystemStatus.JUMP_TO_OLD_NETWORK
        End If
        Network_Data.Enabled = True
    End Sub
End Class
