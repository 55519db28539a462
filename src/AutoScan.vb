Public Class AutoScan
    Public ChannelValue(14) As Integer
    Public channelToTest As Integer

    ''' <summary>
    ''' Dissociates the sniffer (DISSOCIAZIONE_IN_CORSO, then CHANNEL_SCAN_REQUEST); Serial.vb then
    ''' starts Timer1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        ProgressBar1.Value = 0
        channelToTest = 12
        Button1.Enabled = False
        Label1.Text = "Dissociate sniffer..."

        Status = SystemStatus.DISSOCIAZIONE_IN_CORSO
        SecondaryStatus = SystemStatus.CHANNEL_SCAN_REQUEST
        CommLog.AddNormalString("-> Dissociate sniffer", Color.Blue)
        SendCommand(0, Command.COMMAND_Dissociate, Nothing)
    End Sub

    ''' <summary>
    ''' Measures channels 12 to 26 one a tick (49, Serial.vb's CHANNEL_SCAN_REQUEST stores the value and moves
    ''' channelToTest on), then creates a network on the quietest channel (RICHIESTA_ASSOCIAZIONE,
    ''' then AGGIORNA_INFO_SNIFFER).
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        Timer1.Enabled = False

        'show the value of the channel just measured
        If channelToTest > 12 Then
            ListBox1.Items.Add("Channel " & (channelToTest - 1) & " : " & ChannelValue(channelToTest - 13))
            ProgressBar1.Value = channelToTest - 12
        End If

        If channelToTest <= 26 Then
            Status = SystemStatus.CHANNEL_SCAN_REQUEST
            SecondaryStatus = SystemStatus.IDLE
            Label1.Text = "Measure channel " & channelToTest & "..."
            SendCommand(0, Command.COMMAND_Channel_Scan, New Byte() {channelToTest})
            Exit Sub
        End If

        'quietest channel
        Dim best As Integer = 0
        For i = 1 To 14
            If ChannelValue(i) < ChannelValue(best) Then best = i
        Next
        Dim panID As Integer = New Random().Next(1, &HFFFF)

        Label1.Text = "Create network on channel " & (best + 12) & ", PanID 0x" & Hex(panID)
        Status = SystemStatus.RICHIESTA_ASSOCIAZIONE
        SecondaryStatus = SystemStatus.AGGIORNA_INFO_SNIFFER
        CommLog.AddNormalString("-> " & Label1.Text, Color.Blue)
        SendCommand(0, Command.COMMAND_Associate, New Byte() {best + 12, panID \ 256, panID And 255})
    End Sub
End Class
