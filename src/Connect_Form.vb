Public Class Connect_Form

    Private Sub Connect_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'fill the list with the serial ports of the pc
        If Not GetAvailableSerialPort(ListBox1) Then
            Label1.Text = "No serial port found"
        End If
    End Sub

    Private Sub btn_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Connect.Click
        If ListBox1.SelectedItem Is Nothing Then
            MsgBox("Select the serial port of the sniffer", MsgBoxStyle.Information, "Connect")
            Exit Sub
        End If

        'open port
        If Not SerialManager.StartAtSerialPorts(ListBox1.SelectedItem) Then
            MsgBox("Serial port " & ListBox1.SelectedItem & " cannot be opened", MsgBoxStyle.Exclamation, "Connect")
            Exit Sub
        End If

        'watch the port from now on: a sniffer timeout closes it
        Timer1.Enabled = True

        'ask the sniffer for its status: Serial.vb's ATTESA_CONNESSIONE handles the reply
        '********************************************************
        MainForm.Cursor = Cursors.WaitCursor
        MainForm.status_Stato.Text = "Connecting..."
        Status = SystemStatus.ATTESA_CONNESSIONE
        SecondaryStatus = SystemStatus.IDLE
        CommLog.AddNormalString("-> Sniffer status request on " & ListBox1.SelectedItem, Color.Blue)
        SendCommand(0, Command.COMMAND_InfoMicroRadio, Nothing)
    End Sub

    Private Sub btn_Disconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Disconnect.Click
        SerialManager.StopAndClosePort()
        CommLog.AddNormalString("-- Disconnected", Color.Black)
        ResetConnection()
    End Sub

    Private Sub btn_shostart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_shostart.Click
        Start_Point.MdiParent = MainForm
        Start_Point.Show()
        Start_Point.BringToFront()
    End Sub

    ''' <summary>
    ''' The port closes without the user on a sniffer timeout (Serial.vb), so the window follows it.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not SerialManager.SerialPortIsOpen Then
            ResetConnection()
        End If
    End Sub

    ''' <summary>
    ''' Back to the state before connecting: the window and the status bar show "Ready".
    ''' </summary>
    Private Sub ResetConnection()
        Timer1.Enabled = False
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        MainForm.Cursor = Cursors.Arrow

        btn_Connect.Enabled = True
        btn_Disconnect.Enabled = False
        btn_shostart.Enabled = False
        ListBox1.Enabled = True
        Me.WindowState = FormWindowState.Normal

        MainForm.status_Stato.Text = "Ready"
        MainForm.status_Stato.BackColor = Color.FromName("Control")
        MainForm.info_MAC.Text = ""
        MainForm.info_Firmware.Text = ""
        MainForm.Info_Channel.Text = ""
        MainForm.info_PanID.Text = ""
        MainForm.info_MAC.BackColor = Color.FromName("Control")
        MainForm.info_Firmware.BackColor = Color.FromName("Control")
        MainForm.Info_Channel.BackColor = Color.FromName("Control")
        MainForm.info_PanID.BackColor = Color.FromName("Control")
    End Sub
End Class
