' Drives the PC side of a command/reply exchange with a radio sniffer over a serial port.
' SendCommand packs an address, a command code and an optional payload into a MessageFromPC and
' hands it to the shared SerialManager. SerialPortMessageReceived handles each reply in a fixed
' order: error frames first, with timeout codes retried through the shared LostResponse counter;
' then a manager-level timeout; then a dispatch on the global Status, where SecondaryStatus picks
' the sub-step. Most branches write decoded bytes into DataTable rows owned by forms, then re-arm
' a form timer that sends the next request, or return Status and SecondaryStatus to IDLE when a
' sequence ends. Requests sent from inside the handler set Status so that their reply comes back
' to the matching case.
Imports System.Windows.Forms

Module Serial


    ''' <summary>
    ''' Single manager shared by every send and retry in this module. It is declared without New, so
    ''' it must be assigned before SendCommand is called or a reply is handled, or the calls on it
    ''' fail.
    ''' </summary>
    Public WithEvents SerialManager As SerialPortManagerControl

    ''' <summary>
    ''' Sends one command through the manager; Len is the length of data (Nothing sends none).
    ''' </summary>
    Public Sub SendCommand(ByVal adr As Integer, ByVal com As Integer, ByVal data() As Byte, Optional ByVal timeout As Integer = 5000)
        ' Builds a fresh message for each call, so no field is carried over from an earlier send.
        Dim sm As New SerialPortManagerControl.MessageFromPC
        sm.Adr = adr
        sm.Com = com
        ' Len is only assigned when a payload exists. With a Nothing payload, Len keeps the value
        ' a new MessageFromPC starts with and dataBuffer is Nothing.
        If data IsNot Nothing Then sm.Len = data.Length
        sm.dataBuffer = data
        ' The caller's timeout goes straight to the manager. Callers that omit it wait 5000 ms,
        ' while the router entry queries further down use 500 ms.
        SerialManager.SendSerialMessage(sm, timeout)
    End Sub

    ''' <summary>
    ''' Called once per reply. Data holds the decoded frame (Adr, Com, Len, dataBuffer, Rs2), and
    ''' Timeout is True when the manager gave up waiting. Error frames and timeouts return early.
    ''' Only a normal reply clears LostResponse and reaches the Status dispatch.
    ''' </summary>
    Public Sub SerialPortMessageReceived(ByVal data As SerialPortManagerControl.MessageFromSerial, ByVal Timeout As Boolean)
        Try
            Dim i As Integer, j As Integer, k() As Byte

            ' Every path through this block ends in an Exit Sub, so an error frame never reaches
            ' the Status dispatch and never clears LostResponse. The first payload byte is the
            ' error code. For code 57, the second byte is the address of the device that timed
            ' out.
            If data.Com = Command.COMMAND_MicroRadio_Error Then
                'I get error message so I stop all operations!
                MainForm.Cursor = Cursors.Arrow

                'in validation messages
                If data.dataBuffer(0) = 200 Then
                    'Reply IEEE and nJCB for new device
                    If NewDevice.Visible Then
                        ' This success box is shown only while the NewDevice form is open.
                        ' Otherwise code 200 just resets the cursor and exits.
                        MsgBox("Operation success!", MsgBoxStyle.Information, "Add devices to network")
                    End If
                ElseIf data.dataBuffer(0) = 50 Then
                    'Reply in piramids
                    Exit Sub
                ElseIf data.dataBuffer(0) = 51 Then
                    'come se errore pari a part inv su pribero
                    MsgBox("Device not available!", MsgBoxStyle.Exclamation, "Warning")
                ElseIf data.dataBuffer(0) = 57 Then
                    'timeout

                    'check for limited number of times to retry
                    '******************************************
                    LostResponse = LostResponse + 1
                    ' The device address logged here is dataBuffer(1), the same byte the
                    ' TEST_DEVICE lookups below use.
                    CommLog.AddNormalString("<- Timeout Error for device " & data.dataBuffer(1), Color.Red)

                    ' While testing devices, the Link column shows one question mark per lost
                    ' response so far. For example, a second consecutive timeout for address 5
                    ' turns that row's Link into "??".
                    If Status = SystemStatus.TEST_DEVICE Then
                        i = data.dataBuffer(1)
                        Dim r() As DataRow
                        ' The address goes into the filter as a quoted string literal, matching
                        ' how the other lookups in this module build their filters.
                        r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                        If r.Length > 0 Then
                            If LostResponse = 1 Then r(0)("Link") = "?"
                            If LostResponse = 2 Then r(0)("Link") = "??"
                            If LostResponse = 3 Then r(0)("Link") = "???"
                        End If
                    End If

                    'if there is progress form show it
                    If ProgressForm.Visible Then
                        ' Shows the current retry count, for example "Retry to send message... 2".
                        ProgressForm.Label1.Text = "Retry to send message... " & LostResponse
                    End If

                    ' The first and second consecutive timeouts resend the last message through
                    ' the Else branch and exit. The third resets the counter and gives up on the
                    ' current operation. LostResponse is shared, so timeouts from different
                    ' devices add to the same count.
                    If LostResponse >= 3 Then
                        'reset numver of retry
                        LostResponse = 0

                        'remove wair cursor
                        Cursor.Current = Cursors.Arrow

                        'close progress form
                        If ProgressForm.Visible Then
                            ProgressForm.Close()
                        End If

                        'manage statues of operation for forms
                        If Status = SystemStatus.RECUPERO_INFO_DEVICE Then
                            'Read

                            Dim r() As DataRow
                            ' In a read sequence, the failing device's row is marked Error and
                            ' TimerRead is re-enabled so the sequence moves on to its next step.
                            ' Status stays RECUPERO_INFO_DEVICE.
                            r = Network_Data.Router.Tables("Device").Select("Address = '" & data.dataBuffer(1) & "'")
                            If (r.Length > 0) Then
                                r(0)("Status") = "Error"
                            End If
                            Network_Data.TimerRead.Enabled = True

                            Status = SystemStatus.RECUPERO_INFO_DEVICE
                            SecondaryStatus = SystemStatus.IDLE

                        ElseIf Status = SystemStatus.TEST_DEVICE Then
                            i = data.Adr
                            ' The address normally comes from the frame header. When Adr is 0, it
                            ' falls back to the address carried in the error payload.
                            If i = 0 And data.dataBuffer(0) = 57 Then i = data.dataBuffer(1)

                            Dim r() As DataRow
                            r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                            If (r.Length > 0) Then
                                r(0)("Status") = "Error"
                            End If
                            ' Re-arming TestTimer at 100 ms lets the test sequence continue after
                            ' a device is marked Error.
                            Network_Data.TestTimer.Enabled = True
                            Network_Data.TestTimer.Interval = 100
                        ElseIf Status = SystemStatus.CYC Then
                            i = data.dataBuffer(1)
                            ' CYC reports the address from the payload, while the next two cases
                            ' report data.Adr from the header. None of these three changes Status.
                            MsgBox("Timeout error from device at address " & i, MsgBoxStyle.Critical, "Timeout Error from network")

                        ElseIf Status = SystemStatus.RICHIESTA_DATI_DEVICE Then
                            i = data.Adr
                            MsgBox("Timeout error from device at address " & i, MsgBoxStyle.Critical, "Timeout Error from network")

                        ElseIf Status = SystemStatus.RICHIESTA_INFO_ROUTER Then
                            i = data.Adr
                            MsgBox("Timeout error from device at address " & i, MsgBoxStyle.Critical, "Timeout Error from network")

                        ElseIf Status = SystemStatus.RICHIESTA_CAMBIO_NETWORK Then
                            'new device
                            i = data.dataBuffer(1)
                            ' For a network change on a new device, the give-up path also stops
                            ' NewDevice's check timer and returns both statuses to IDLE.
                            MsgBox("Timeout error from device at address " & i, MsgBoxStyle.Critical, "Timeout Error from network")
                            NewDevice.TimerCheck.Enabled = False
                            Status = SystemStatus.IDLE
                            SecondaryStatus = SystemStatus.IDLE
                            Exit Sub

                        End If
                        '************
                    Else
                        ' The manager resends the message it sent last. The exit keeps Status as
                        ' it is, so the retried reply is handled by the same case.
                        CommLog.AddNormalString("-> Send message again to device " & data.dataBuffer(1), Color.Blue)
                        SerialManager.SendLastMessage()
                        Exit Sub
                    End If

                Else
                    'unknow
                    ProgressForm.Close()
                    ' Any other error code aborts the current work: the progress form is closed,
                    ' both statuses go to IDLE, the read and write timers stop, and the raw code
                    ' and parameter bytes are shown.
                    Status = SystemStatus.IDLE
                    SecondaryStatus = SystemStatus.IDLE
                    Network_Data.TimerRead.Enabled = False
                    Network_Data.TimerWrite.Enabled = False
                    MsgBox("Error: " & vbNewLine & "Error Code = " & data.dataBuffer(0) & vbNewLine & "Parameter = " & data.dataBuffer(1))
                End If

                ' Single exit for the error-frame branches that did not leave earlier.
                Exit Sub
            End If

            ' A manager timeout ends the session: both statuses go to IDLE and the port is closed.
            ' Any later send needs the port to be opened again.
            If Timeout = True Then
                Status = SystemStatus.IDLE
                SecondaryStatus = SystemStatus.IDLE
                Connect_Form.Cursor = Cursors.Arrow
                MsgBox("Sniffer Timeout")
                SerialManager.StopAndClosePort()
                Exit Sub
            End If

            'remove counter of lost response in comunicazione
            LostResponse = 0

            'flash RX led
            MainForm.FlashRXLed()

            ' Reaching this point means a good reply arrived, so the retry counter has been
            ' cleared above and the next timeout counts from one. Each case reads dataBuffer at
            ' fixed offsets, so a reply shorter than a case expects raises an exception that ends
            ' in the Catch below.
            Select Case Status
                ' While waiting for the connection, any reply other than the sniffer info reply is
                ' ignored and Status stays ATTESA_CONNESSIONE.
                Case SystemStatus.ATTESA_CONNESSIONE 'Connection
                    'if not reply i exit; wit new step 
                    If data.Com <> Command.COMMAND_InfoMicroRadio Then Exit Sub

                    'get status from sniffer
                    '**************************
                    MainForm.Cursor = Cursors.Arrow
                    ' Once connected, the connect form is minimised, Connect and the port list are
                    ' disabled, and Disconnect and start become available.
                    Connect_Form.WindowState = FormWindowState.Minimized
                    Connect_Form.btn_Connect.Enabled = False
                    Connect_Form.btn_Disconnect.Enabled = True
                    Connect_Form.btn_shostart.Enabled = True
                    Connect_Form.Timer1.Enabled = True
                    Connect_Form.ListBox1.Enabled = False
                    ' The status bar shows the port name the manager is using, for example
                    ' "Connected on COM3".
                    MainForm.status_Stato.Text = "Connected on " & SerialManager.SerialPortName
                    MainForm.status_Stato.BackColor = Color.GreenYellow


                    ' The first eight payload bytes are printed from dataBuffer(7) down to
                    ' dataBuffer(0), each as two upper-case hex digits. A byte of 10 becomes "0A",
                    ' giving text such as "MAC:  00 0A ...". The extra space comes from the
                    ' prefix's own trailing space.
                    Dim a As String, b As String
                    a = "MAC: "
                    For i = 7 To 0 Step -1
                        b = Hex(data.dataBuffer(i))
                        Do While b.Length < 2
                            b = "0" + b
                        Loop
                        a = a & " " & b
                    Next
                    MainForm.info_MAC.Text = a


                    a = "Firmware: "
                    ' The firmware version is bytes 10, 11 and 12 in decimal, joined by dots.
                    ' Bytes 1, 2 and 3 give "Firmware: 1.2.3". Bytes 8 and 9 are not read.
                    i = data.dataBuffer(10)
                    a = a & i & "."

                    i = data.dataBuffer(11)
                    a = a & i & "."
                    i = data.dataBuffer(12)
                    a = a & i
                    MainForm.info_Firmware.Text = a

                    a = "Channel: "
                    i = data.dataBuffer(13)
                    MainForm.Info_Channel.Text = a & i
                    ' The channel is kept in SnifferData. Later the initialisation sequence puts
                    ' it into the Change_Network payload.
                    SnifferData.Channel = i

                    a = "PanID: 0x"
                    ' The PanID is big-endian in bytes 14 and 15. Bytes 0x12 and 0x34 give 4660,
                    ' shown as "PanID: 0x1234", with leading zeros added to four hex digits.
                    i = data.dataBuffer(14) * 256 + data.dataBuffer(15)
                    b = Hex(i)
                    Do While b.Length < 4
                        b = "0" + b
                    Loop
                    MainForm.info_PanID.Text = a & b
                    SnifferData.panID = i

                    ' These two raw bytes are kept for later checks. DISSOCIAZIONE_IN_CORSO clears emberStackIsUp
                    ' when an autoscan restarts.
                    SnifferData.emberStackIsUp = data.dataBuffer(16)
                    ' Raw byte 17 is stored as it is, without decoding.
                    SnifferData.emberNetworkState = data.dataBuffer(17)

                    'set back color
                    MainForm.Info_Channel.BackColor = Color.Cornsilk
                    MainForm.info_MAC.BackColor = Color.Cornsilk
                    MainForm.info_PanID.BackColor = Color.Cornsilk
                    ' The Cornsilk background marks these info fields as filled from a live reply.
                    MainForm.info_Firmware.BackColor = Color.Cornsilk


                    'show comm log 
                    '*********************************************************
                    CommLog.MdiParent = MainForm
                    CommLog.WindowState = FormWindowState.Minimized
                    ' The communication log opens as a minimised MDI child of the main form, so it
                    ' exists for the AddNormalString calls that follow.
                    CommLog.Show()

                    'start network, unless this is the refresh after a network was opened
                    '**************
                    If Not Network_Data.Visible Then
                        Start_Point.MdiParent = MainForm
                        Start_Point.Show()
                    End If

                    'reset Status
                    Status = SystemStatus.IDLE

                    ' Status is already IDLE at this point. When SecondaryStatus is still set,
                    ' control leaves the Select without further handling.
                    If SecondaryStatus = SystemStatus.IDLE Then
                        'from close network
                        Exit Sub
                    End If
                ' A dissociation acknowledgement does not change Status. The timers started below
                ' send the next requests.
                Case SystemStatus.DISSOCIAZIONE_IN_CORSO
                    If data.Com <> Command.COMMAND_Dissociate Then Exit Sub

                    ' SecondaryStatus RICERCA_RETI starts a network search. ChannelIndex goes back to 0
                    ' so that RICERCA_RETI counts channels from the first one again.
                    If SecondaryStatus = SystemStatus.RICERCA_RETI Then
                        ' The 5000 ms interval gives the search a pause before the first channel
                        ' is queried.
                        Network_Finder.Timer1.Interval = 5000
                        Network_Finder.Timer1.Enabled = True
                        Network_Finder.info_message.Text = "Wait, Init Search..."
                        ChannelIndex = 0
                        SecondaryStatus = SystemStatus.IDLE
                    End If

                    ' SecondaryStatus CHANNEL_SCAN_REQUEST starts an autoscan, which waits 6 s before the first
                    ' channel test.
                    If SecondaryStatus = SystemStatus.CHANNEL_SCAN_REQUEST Then
                        ' The 6000 ms interval is the first delay of the autoscan. Each channel
                        ' result in CHANNEL_SCAN_REQUEST then re-arms the timer at 100 ms.
                        AutoScan.Timer1.Interval = 6000
                        AutoScan.Timer1.Enabled = True
                        SnifferData.emberStackIsUp = 0
                    End If
                ' Each reply is the result for one channel of the search. The timer is re-armed at
                ' 100 ms to ask for the next channel, and ChannelIndex counts the replies so far.
                ' ChannelIndex also drives the progress bar.
                Case SystemStatus.RICERCA_RETI
                    'Start Search 
                    '*************
                    Network_Finder.Timer1.Interval = 100
                    Network_Finder.Timer1.Enabled = True

                    'add network to list
                    '********************
                    ChannelIndex = ChannelIndex + 1
                    Network_Finder.progress.Value = ChannelIndex

                    Dim s As String
                    Dim ctN As Integer
                    Dim nr As DataRow

                    ' The number of PanIDs found is derived from the payload length. With Len 7,
                    ' the count is (7 - 1) / 2 - 1 = 2, read from bytes 3-4 and 5-6. With Len 3,
                    ' it is 0 and nothing is added.
                    ctN = (data.Len - 1) / 2 - 1
                    If ctN = 0 Then
                        Exit Sub
                    Else
                        j = 1
                        ' The upper bound of a For loop is evaluated once on entry, so reusing ctN
                        ' for the PanID value inside the loop does not change the number of
                        ' iterations. J moves by two bytes per PanID.
                        For i = 1 To ctN
                            ctN = data.dataBuffer(2 + j) * 256 + data.dataBuffer(3 + j)
                            s = Hex(ctN)
                            Do While Len(s) < 4
                                s = "0" + s
                            Loop

                            'add in list
                            nr = Network_Finder.NetTable.Tables("Network").NewRow()
                            ' ChannelIndex was incremented before this point, so the first reply
                            ' records AvailableChannel(0), the second AvailableChannel(1), and so
                            ' on.
                            nr("Channel") = AvailableChannel(ChannelIndex - 1)
                            nr("PanID") = s
                            Network_Finder.NetTable.Tables("Network").Rows.Add(nr)
                            Network_Finder.Label3.Text = "Network Found = " & Network_Finder.NetTable.Tables("Network").Rows.Count

                            j = j + 2
                        Next
                    End If

                ' An association acknowledgement is handled according to SecondaryStatus, which
                ' records the step that sent the request.
                Case SystemStatus.RICHIESTA_ASSOCIAZIONE
                    Select Case SecondaryStatus
                        Case SystemStatus.AGGIORNA_INFO_SNIFFER
                            'Set Service Network
                            '********************
                            MsgBox("Connection Success!", MsgBoxStyle.Information, "Connection status")
                            CommLog.AddNormalString("<- Connection success", System.Drawing.Color.Green)


                            ' When the connection came from the start form, the finder and start
                            ' forms close and the network form opens at NETWORK_FORM_SIZE by 650.
                            ' Otherwise only CreateNet is closed.
                            If Start_Point.Visible = True Then
                                Network_Finder.Close()
                                Start_Point.Close()
                                Network_Data.MdiParent = MainForm
                                Network_Data.Width = NETWORK_FORM_SIZE
                                Network_Data.Height = 650
                                Network_Data.Show()
                            Else
                                CreateNet.Close()
                            End If

                            ' form autoscan
                            '********************
                            If AutoScan.Visible = True Then
                                ' The autoscan check runs independently of the one above, so it
                                ' can close the start form again or close CreateNet a second time.
                                AutoScan.Close()
                                Start_Point.Close()
                                Network_Data.MdiParent = MainForm
                                Network_Data.Width = NETWORK_FORM_SIZE
                                Network_Data.Height = 650
                                Network_Data.Show()
                            Else
                                CreateNet.Close()
                            End If

                            'restart sniffer
                            '****************
                            Dim sm As New SerialPortManagerControl.MessageFromPC
                            ' Com 33 with an empty payload asks the sniffer for its status.
                            ' ATTESA_CONNESSIONE handles that reply and refreshes the MAC, channel
                            ' and PanID shown.
                            sm.Adr = 0
                            ' The info request uses the default 5000 ms timeout.
                            sm.Com = Command.COMMAND_InfoMicroRadio
                            sm.Len = 0
                            sm.dataBuffer = Nothing
                            SerialManager.SendSerialMessage(sm, 5000)


                            ' ATTESA_CONNESSIONE routes the status reply to the connection case.
                            ' Because SecondaryStatus is IDLE, that case stops after refreshing
                            ' the display and does not open the start form again while the network
                            ' form is visible.
                            Status = SystemStatus.ATTESA_CONNESSIONE
                            SecondaryStatus = SystemStatus.IDLE
                        Case SystemStatus.CHANGE_SERVICE_NETWORK
                            'Set Service Network
                            '********************
                            'aggiornats service network
                            '***************************
                            NewDevice.serviceChannel = data.dataBuffer(0)
                            ' The new service network is read as the channel in byte 0 and a
                            ' big-endian PanID in bytes 1 and 2. Bytes 0x12 and 0x34 give 4660.
                            ' Status is not reset in this branch.
                            NewDevice.servicePanID = data.dataBuffer(1) * 256 + data.dataBuffer(2)
                            'restart network

                            'update on form network finder
                            '*****************************
                            Network_Finder.Button2.Text = "Connect"

                            'update and close  form network finder
                            Network_Finder.Close()

                            'message
                            MsgBox("Service Network is changed!")
                        ' After the sniffer moves to the service network, both statuses return to
                        ' IDLE before NewDevice starts its search, so that search starts from a
                        ' clean state.
                        Case SystemStatus.JUMP_TO_SERVICE_NETWORK
                            CommLog.AddNormalString("<- Service network activated on sniffer", System.Drawing.Color.Green)
                            Status = SystemStatus.IDLE
                            SecondaryStatus = SystemStatus.IDLE

                            NewDevice.StartSearch()

                        ' Restoring the old network restarts the device search on the network form
                        ' only when refreshList was set. The flag is then cleared in every case.
                        Case SystemStatus.JUMP_TO_OLD_NETWORK

                                CommLog.AddNormalString("<-Restore network", System.Drawing.Color.Green)

                                Status = SystemStatus.IDLE
                                SecondaryStatus = SystemStatus.IDLE

                                If refreshList = True Then
                                    Network_Data.Button5.Text = "&Stop Search"
                                    Network_Data.StartSearch()
                                End If
                            refreshList = False
                    End Select
                ' Two replies arrive in this state. COMMAND_Indirizzi_Disponibili carries a list
                ' of addresses, and the first address missing from the Device table is queried
                ' with COMMAND_Read_Entry_Information. The entry reply then adds that device as a
                ' new row.
                Case SystemStatus.RICERCA_ROUTER
                    'new device
                    'Get new router information
                    'From network form
                    Select Case data.Com
                        Case Command.COMMAND_Read_Entry_Information
                            '**********************************************
                            'New Device Found
                            '**************
                            CommLog.AddNormalString("<-Device found at address  " & data.dataBuffer(0), Color.Green)
                            Dim s As String, a As String, b As String
                            ' The short address is bytes 1 and 2, big-endian, as four hex digits.
                            ' The MAC is bytes 10 down to 3, written as 16 hex characters with no
                            ' separators.
                            i = data.dataBuffer(1) * 256 + data.dataBuffer(2)
                            a = Hex(i)
                            Do While Len(a) < 4
                                a = "0" + a
                            Loop
                            s = ""
                            For i = 7 To 0 Step -1
                                b = Hex(data.dataBuffer(i + 3))
                                Do While b.Length < 2
                                    b = "0" + b
                                Loop
                                s = s + b
                            Next

                            'aggiorna ls lista del router
                            Dim nr As DataRow
                            nr = Network_Data.Router.Tables("Device").NewRow()
                            ' The release is bytes 12, 13 and 14, joined by dots, for example
                            ' "1.0.4".
                            nr("Rel") = data.dataBuffer(12) & "." & data.dataBuffer(13) & "." & data.dataBuffer(14)
                            nr("ADDRESS") = data.dataBuffer(0)
                            nr("MAC") = s
                            nr("SHORT") = a
                            ' A value above 1 in byte 15 is handled as a duplicate address. All
                            ' read, write and entry timers stop, the status label returns to
                            ' "Ready", and the row is never added.
                            If data.dataBuffer(15) > 1 Then
                                Status = SystemStatus.IDLE
                                SecondaryStatus = SystemStatus.IDLE

                                'stop timer
                                Network_Data.TimerRead.Enabled = False
                                Network_Data.TimerWrite.Enabled = False
                                'stopo  read entry in work
                                Network_Data.TimerReadEntry.Enabled = False


                                'set button start
                                Network_Data.Label3.Text = "Ready"
                                Network_Data.Label3.BackColor = System.Drawing.Color.FromName("Control")
                                Network_Data.Label3.ForeColor = Color.Black


                                MsgBox("Duplicate Address received! Process will stop.", MsgBoxStyle.Critical, "Error in device address " & data.dataBuffer(0))
                                Exit Sub
                            End If

                            'per ora introdotta la seguente linea per evitare che i router pribero, ossia quelli non tipi
                            'vengano caricati nella lista.
                            Select Case data.dataBuffer(11)
                                ' Type is assigned only for value 125 in byte 11. Any other value
                                ' leaves the new row's Type at the column's default.
                                Case Is = 125 'Router
                                    nr("Type") = "Router"
                            End Select


                            Network_Data.Router.Tables("Device").Rows.Add(nr)
                        Case Command.COMMAND_Indirizzi_Disponibili
                            ' No New Device
                            '**************

                            For i = 0 To data.Len - 1
                                j = data.dataBuffer(i)
                                Dim r() As DataRow
                                r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & j & "'")

                                ' Only the first unknown address in the list is queried, with one
                                ' Com 51 request and a 500 ms timeout. RICERCA_ROUTER routes the answer
                                ' to the Com 51 branch above.
                                If r.Length = 0 Then
                                    'cerca le informazioni sul singolo router
                                    Dim sm As New SerialPortManagerControl.MessageFromPC
                                    sm.Adr = 0
                                    sm.Com = Command.COMMAND_Read_Entry_Information
                                    k = New Byte(0) {}
                                    k(0) = j
                                    sm.Len = 1
                                    sm.dataBuffer = k
                                    SerialManager.SendSerialMessage(sm, 500)


                                    ' Status is set again to RICERCA_ROUTER with SecondaryStatus
                                    ' IDLE, so the entry reply comes back to this case.
                                    Status = SystemStatus.RICERCA_ROUTER
                                    SecondaryStatus = SystemStatus.IDLE
                                    Exit Sub
                                End If
                            Next

                            If i = data.Len Then
                                'fermata com
                                CommLog.AddNormalString("<- No new Device", System.Drawing.Color.Green)
                            End If
                    End Select

                Case SystemStatus.RICERCA_ROUTER_NEW
                    'Get router information
                    'from New Device
                    '**********************
                    Select Case data.Com
                        ' This case has the same entry layout as RICERCA_ROUTER, but it fills
                        ' NewDevice's table with only the address and the MAC (bytes 10 down to
                        ' 3). Byte 15 is not checked here.
                        Case Command.COMMAND_Read_Entry_Information
                            CommLog.AddNormalString("<- Message received for entry " & data.dataBuffer(0), System.Drawing.Color.Green)
                            Dim s As String, b As String
                            s = ""
                            For i = 7 To 0 Step -1
                                b = Hex(data.dataBuffer(i + 3))
                                Do While b.Length < 2
                                    b = "0" + b
                                Loop
                                s = s + b
                            Next
                            Dim nr As DataRow
                            nr = NewDevice.NewRouter.Tables("Device").NewRow()
                            nr("ADDRESS") = data.dataBuffer(0)
                            nr("MAC") = s
                            NewDevice.NewRouter.Tables("Device").Rows.Add(nr)
                        Case Command.COMMAND_Indirizzi_Disponibili
                            '*****************
                            'no new device

                            For i = 0 To data.Len - 1
                                j = data.dataBuffer(i)
                                Dim r() As DataRow
                                r = NewDevice.NewRouter.Tables("Device").Select("ADDRESS = '" & j & "'")

                                If r.Length = 0 Then
                                    'cerca le informazioni sul singolo router
                                    Dim sm As New SerialPortManagerControl.MessageFromPC
                                    sm.Adr = 0
                                    sm.Com = Command.COMMAND_Read_Entry_Information
                                    k = New Byte(0) {}
                                    k(0) = j
                                    sm.Len = 1
                                    sm.dataBuffer = k
                                    SerialManager.SendSerialMessage(sm, 500)


                                    Status = SystemStatus.RICERCA_ROUTER_NEW
                                    SecondaryStatus = SystemStatus.IDLE
                                    Exit Sub
                                End If
                            Next

                    End Select


                ' Each block-data reply fills the row of the device that answered. The byte layout
                ' is: 3 topology, 4 AccessPoint, 5 TimeTXAccessPoint, 7-16 S1 to S10, 17
                ' AddressMaster, 21-68 three 16-byte text fields, 72 terminal flag, 73-75 terminal
                ' variable counts. TimerRead is then re-armed to read the next device.
                Case SystemStatus.RECUPERO_INFO_DEVICE
                    'Read  e  wait all reply from device
                    '**********************************
                    Select Case data.Com
                        Case Command.COMMAND_Read_Sequential_BlockData
                            i = data.Adr
                            Dim r() As DataRow
                            ' A row for data.Adr must already exist. r(0) is used without a length
                            ' check, so a reply from an unlisted address raises an exception that
                            ' ends in the Catch message box.
                            r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                            CommLog.AddNormalString("<-Message received for entry " & i, System.Drawing.Color.Green)
                            r(0)("S1") = data.dataBuffer(7)
                            r(0)("S2") = data.dataBuffer(8)
                            r(0)("S3") = data.dataBuffer(9)
                            r(0)("S4") = data.dataBuffer(10)
                            r(0)("S5") = data.dataBuffer(11)
                            r(0)("S6") = data.dataBuffer(12)
                            r(0)("S7") = data.dataBuffer(13)
                            r(0)("S8") = data.dataBuffer(14)
                            r(0)("S9") = data.dataBuffer(15)
                            r(0)("S10") = data.dataBuffer(16)

                            r(0)("AddressMaster") = data.dataBuffer(17)

                            'trasm info
                            r(0)("AccessPoint") = data.dataBuffer(4)
                            r(0)("TimeTXAccessPoint") = data.dataBuffer(5)

                            'type
                            If r(0)("Type") <> "Router" Then
                                If data.dataBuffer(3) = 1 Then   'master
                                    'register n i terminal informations
                                    '************************************
                                    If data.dataBuffer(73) <> 0 Then
                                        ' Each terminal count overwrites SnifferData only when it
                                        ' is nonzero, so a zero keeps the value from an earlier
                                        ' master reply.
                                        SnifferData.TerminalIntegerVariables = data.dataBuffer(73)
                                    End If
                                    If data.dataBuffer(74) <> 0 Then
                                        SnifferData.TerminalAnalogVariables = data.dataBuffer(74)
                                    End If
                                    If data.dataBuffer(75) <> 0 Then
                                        SnifferData.TerminalDigitalVariables = data.dataBuffer(75)
                                    End If

                                    r(0)("Type") = "Master"
                                End If
                                If data.dataBuffer(3) = 2 Then
                                    '2 topology = SLAVE
                                    r(0)("Type") = "Slave"
                                End If
                            End If

                            'labels
                            Dim Domain As String
                            Domain = ""
                            ' Each text field is a fixed 16-byte slot. Zero bytes are skipped
                            ' rather than ending the text, so bytes "A", 0, "B" give "AB". An
                            ' all-zero slot is stored as sixteen dashes.
                            For i = 21 To 36
                                If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                            Next
                            If Domain = "" Then Domain = "----------------"
                            r(0)("Dominio") = Domain
                            ' The network form's label shows the domain from the most recent
                            ' reply.
                            Network_Data.Label4.Text = Domain

                            Domain = ""
                            For i = 37 To 52
                                If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                            Next
                            If Domain = "" Then Domain = "----------------"
                            r(0)("ZonaIdronica") = Domain

                            Domain = ""
                            For i = 53 To 68
                                If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                            Next
                            If Domain = "" Then Domain = "----------------"
                            r(0)("NomeEsteso") = Domain

                            ' Any nonzero byte 72 is stored as 1, so Terminale only ever holds 0
                            ' or 1.
                            If data.dataBuffer(72) = 0 Then r(0)("Terminale") = 0 Else r(0)("Terminale") = 1


                            'connessione
                            i = data.Rs2
                            ' The link value comes from the frame's Rs2 field, not from the
                            ' payload.
                            r(0)("Link") = i

                            'process read in parallel
                            Network_Data.TimerRead.Interval = 100
                            ' Re-arming TimerRead at 100 ms lets the read sequence continue with
                            ' the next device.
                            Network_Data.TimerRead.Enabled = True
                    End Select

                ' Any reply in the CYC state simply returns both statuses to IDLE.
                Case SystemStatus.CYC
                    'reset and close connection
                    Status = SystemStatus.IDLE
                    SecondaryStatus = SystemStatus.IDLE

                Case SystemStatus.SCRITTURA_STRINGHE_DEVICE
                    'Set String Device
                    '******************
                    Select Case data.Com
                        ' The write acknowledgement echoes the three text fields at bytes 3-18,
                        ' 19-34 and 35-50, which is 18 bytes earlier than in the block-data reply.
                        ' Here, empty text is stored as an empty string, not as dashes.
                        Case Command.COMMAND_Write_Sequential_Data
                            ''non ricevo tototal state

                            'aggiornamento actual
                            i = data.Adr
                            Dim r() As DataRow
                            r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                            If r.Length > 0 Then
                                'dominio
                                Dim Domain As String
                                Domain = ""
                                For i = 3 To 18
                                    If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                                Next
                                r(0)("Dominio") = Domain
                                ' Clearing the pending newDomain, newZonaIdronica and
                                ' newNomeEsteso values marks the strings as written. The write
                                ' sequence re-armed below can then move on to the next pending
                                ' change.
                                r(0)("newDomain") = ""

                                'dominio
                                Domain = ""
                                For i = 19 To 34
                                    If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                                Next
                                r(0)("ZonaIdronica") = Domain
                                r(0)("newZonaIdronica") = ""

                                'dominio
                                Domain = ""
                                For i = 35 To 50
                                    If data.dataBuffer(i) <> 0 Then Domain = Domain & Chr(data.dataBuffer(i))
                                Next
                                r(0)("NomeEsteso") = Domain
                                r(0)("newNomeEsteso") = ""

                                'process read in parallel
                                Network_Data.TimerWrite.Interval = 100
                                Network_Data.TimerWrite.Enabled = True

                                CommLog.AddNormalString("<- String informations set for device " & data.Adr, Color.Green)
                            End If
                    End Select

                Case SystemStatus.SCRITTURA_CONFIG_DEVICE
                    'Set Device Configuartion
                    '*************************
                    Select Case data.Com
                        ' The configuration acknowledgement uses the same byte positions as the
                        ' block-data reply (4, 5, 7-16 and 17). The stored values are refreshed
                        ' from it, then every pending new* column is cleared.
                        Case Command.COMMAND_Write_Sequential_Data
                            'set ack
                            i = data.Adr
                            Dim r() As DataRow
                            r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                            If r.Length > 0 Then
                                'update table
                                r(0)("S1") = data.dataBuffer(7)
                                r(0)("S2") = data.dataBuffer(8)
                                r(0)("S3") = data.dataBuffer(9)
                                r(0)("S4") = data.dataBuffer(10)
                                r(0)("S5") = data.dataBuffer(11)
                                r(0)("S6") = data.dataBuffer(12)
                                r(0)("S7") = data.dataBuffer(13)
                                r(0)("S8") = data.dataBuffer(14)
                                r(0)("S9") = data.dataBuffer(15)
                                r(0)("S10") = data.dataBuffer(16)

                                r(0)("AddressMaster") = data.dataBuffer(17)

                                'trasm info
                                r(0)("AccessPoint") = data.dataBuffer(4)
                                r(0)("TimeTXAccessPoint") = data.dataBuffer(5)

                                r(0)("newS1") = ""
                                r(0)("newS2") = ""
                                r(0)("newS3") = ""
                                r(0)("newS4") = ""
                                r(0)("newS5") = ""
                                r(0)("newS6") = ""
                                r(0)("newS7") = ""
                                r(0)("newS8") = ""
                                r(0)("newS9") = ""
                                r(0)("newS10") = ""

                                r(0)("newAddressMaster") = ""
                                r(0)("newAccessPoint") = ""
                                r(0)("newTXAccessPoint") = ""

                                'type
                                If r(0)("NewType") = "126" Then r(0)("Type") = "Master"
                                If r(0)("NewType") = "127" Then r(0)("Type") = "Slave"
                                If r(0)("NewType") = "125" Then r(0)("Type") = "Router"
                                r(0)("newType") = ""

                                'process read in parallel
                                Network_Data.TimerWrite.Enabled = True


                                CommLog.AddNormalString("<- Configurations informations set for device " & i, Color.Green)
                            End If
                    End Select

                ' A new device's row moves through RequestStatus in order: empty, then
                ' selection_received after the Change_Network reply, then router_initialize_sent
                ' after the write reply, then router_change_network_success! after the Trig reply.
                ' Each step only updates an enabled row with the same address that is in the
                ' previous state, so a reply that arrives out of order changes nothing.
                Case SystemStatus.RICHIESTA_CAMBIO_NETWORK
                    'Init device information
                    '************************
                    Select Case data.Com
                        Case Command.COMMAND_Change_Network
                            Dim r() As DataRow
                            r = NewDevice.NewRouter.Tables("Device").Select("RequestStatus='' AND Enabled=true AND address='" & data.Adr & "'")
                            If r.Length > 0 Then
                                r(0)("RequestStatus") = "selection_received"
                                r(0)("Info") = "success!"
                            End If
                            Status = SystemStatus.IDLE
                            SecondaryStatus = SystemStatus.IDLE
                            'can restart
                            NewDevice.TimerCheck.Enabled = True

                        Case Command.COMMAND_Write_Sequential_Data
                            'set ack - assegnamento router information
                            Dim r() As DataRow
                            r = NewDevice.NewRouter.Tables("Device").Select("RequestStatus='selection_received' AND Enabled=true AND address='" & data.Adr & "'")
                            If r.Length > 0 Then
                                r(0)("RequestStatus") = "router_initialize_sent"
                            End If

                        Case Command.COMMAND_Trig_Command
                            'device initialized!
                            ProgressForm.Label1.Text = "Ready"
                            ' The Trig reply ends the initialisation, so the progress form is
                            ' closed before the row is marked as done.
                            ProgressForm.Close()
                            Status = SystemStatus.IDLE
                            SecondaryStatus = SystemStatus.IDLE

                            Dim r() As DataRow
                            r = NewDevice.NewRouter.Tables("Device").Select("RequestStatus='router_initialize_sent' AND Enabled=true AND address='" & data.Adr & "'")
                            If r.Length > 0 Then
                                r(0)("RequestStatus") = "router_change_network_success!"
                            End If

                            Status = SystemStatus.IDLE
                            SecondaryStatus = SystemStatus.IDLE

                    End Select
                ' The target device is the row at the grid's current row index in NewDevice's
                ' table. The grid must list that table's rows in their stored order for the right
                ' address to be used.
                Case SystemStatus.RICHIESTA_INIZIALIZZAZIONE_DEVICE
                    'router initialize
                    '******************
                    Dim sm As New SerialPortManagerControl.MessageFromPC
                    Select Case data.Com
                        Case Command.COMMAND_Write_Sequential_Data
                            ' Only RICHIESTA_INIZIALIZZAZIONE_CONFIG sends the 38-byte Com 83 frame and
                            ' keeps RICHIESTA_INIZIALIZZAZIONE_DEVICE. Any other value moves on to
                            ' Com 111 and RICHIESTA_CAMBIO_NETWORK.
                            If SecondaryStatus <> SystemStatus.RICHIESTA_INIZIALIZZAZIONE_CONFIG Then
                                'no device initialize
                                Status = SystemStatus.RICHIESTA_CAMBIO_NETWORK
                                SecondaryStatus = SystemStatus.IDLE
                                'set station
                                i = NewDevice.DataGridView1.CurrentRow.Index

                                i = NewDevice.NewRouter.Tables("Device").Rows(i)("Address")
                                sm.Adr = i
                                sm.Com = Command.COMMAND_Change_Network
                                sm.Len = 4
                                k = New Byte(3) {}
                                k(0) = SnifferData.Channel
                                k(1) = 60
                                k(2) = SnifferData.panID And 255
                                ' The payload is the channel, the constant 60, the low byte of the
                                ' PanID and 255. A PanID of 0x1234 puts 0x34 (52) in k(2).
                                k(3) = 255
                                sm.dataBuffer = k
                                SerialManager.SendSerialMessage(sm, 5000)

                                ProgressForm.Label1.Text = "Init device information... please wait"
                            Else
                                'set station
                                Status = SystemStatus.RICHIESTA_INIZIALIZZAZIONE_DEVICE
                                SecondaryStatus = SystemStatus.IDLE
                                i = NewDevice.DataGridView1.CurrentRow.Index

                                i = NewDevice.NewRouter.Tables("Device").Rows(i)("Address")

                                k = New Byte(37) {}
                                sm.Len = 38
                                ' The payload's first three bytes are 35, 0 and 128, and the loop
                                ' fills bytes 3 to 37 with zeros.
                                k(0) = 35
                                k(1) = 0
                                k(2) = 128

                                sm.Adr = i
                                sm.Com = Command.COMMAND_Write_Sequential_Data
                                For j = 3 To 37
                                    k(j) = 0
                                Next
                                sm.dataBuffer = k
                                SerialManager.SendSerialMessage(sm, 5000)

                                ProgressForm.Label1.Text = "Init device information... please wait"
                            End If
                    End Select
                Case SystemStatus.RICHIESTA_BOOT_NORMAL
                    'in normal mode
                    '***************
                    CommLog.AddNormalString("<- Device " & data.Adr & "in Normal Boot", Color.Green)


                    ' A normal-boot acknowledgement only logs and hands control back to the
                    ' firmware upgrade form's timer.
                    FirmwareUpgrade.Timer1.Enabled = True
                Case SystemStatus.RICHIESTA_BOOT_CLONE
                    'in clone mode
                    '**************
                    CommLog.AddNormalString("<- Device " & data.Adr & "in Clone Boot", Color.Green)


                    '*********************

                Case SystemStatus.RICHIESTA_DATI_DEVICE
                    'dati da fareviusualizzare
                    SourceDataForm.DataInterpreter(data.dataBuffer)

                ' Write states for device and terminal data only re-arm their form's write timer,
                ' which sends the next block. Status is left unchanged.
                Case SystemStatus.SCRITTURA_DATI_DEVICE
                    'write request
                    '*************
                    SourceDataForm.TimerWrite.Enabled = True
                Case SystemStatus.SCRITTURA_DATI_TERMINALE
                    'write request
                    '*************
                    SourceTerminalForm.TimerWrite.Enabled = True
                ' Read states for device data, terminal data and router info pass the raw payload
                ' to the matching form's DataInterpreter. Status is left unchanged, so further
                ' replies keep going to the same form.
                Case SystemStatus.RICHIESTA_DATI_TERMINALE
                    'dati da fareviusualizzare
                    SourceTerminalDataForm.DataInterpreter(data.dataBuffer)

                Case SystemStatus.RICHIESTA_INFO_ROUTER
                    'info
                    InfoRouterForm.DataInterpreter(data.dataBuffer)
                Case SystemStatus.TEST_DEVICE
                    i = data.Adr
                    Dim r() As DataRow
                    r = Network_Data.Router.Tables("Device").Select("ADDRESS = '" & i & "'")
                    ' A test reply stores Rs2 as the link value, when the device row exists. The
                    ' test timer is re-armed at 100 ms either way.
                    If r.Length > 0 Then
                        'connessione
                        r(0)("Link") = data.Rs2
                    End If
                    Network_Data.TestTimer.Enabled = True
                    Network_Data.TestTimer.Interval = 100
                Case SystemStatus.RESET_REQUEST
                    'reset
                    '******
                    MsgBox("Router Reset ok!", MsgBoxStyle.Information)
                    ' Only Status returns to IDLE here. SecondaryStatus keeps whatever value it
                    ' had.
                    Status = SystemStatus.IDLE
                Case SystemStatus.CHANNEL_SCAN_REQUEST

                    'function test - history 
                    i = data.dataBuffer(3)
                    Dim tempChannel As Integer
                    tempChannel = AutoScan.channelToTest
                    tempChannel -= 12
                    AutoScan.ChannelValue(tempChannel) = i
                    AutoScan.Timer1.Interval = 100
                    AutoScan.Timer1.Enabled = True
                    AutoScan.channelToTest += 1
            End Select
        Catch ex As Exception
            ' Any exception in the handler, including an index error from a short or unexpected
            ' payload, is shown here. Status and SecondaryStatus keep the values they had when the
            ' error occurred.
            MsgBox("Error in serial module:" + vbNewLine + ex.Message(), MsgBoxStyle.Critical, "Application Exception")
        End Try

    End Sub

End Module
