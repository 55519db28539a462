Public Class Network_Finder

    ''' <summary>
    ''' Search: Finder_Option gives the channels and the scan time, then Timer1 runs the search.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Finder_Option dimensions AvailableChannel only when the user confirms
        AvailableChannel = Nothing
        Finder_Option.ShowDialog()
        If AvailableChannel Is Nothing Then Exit Sub

        NetTable.Tables("Network").Rows.Clear()
        Label3.Text = "Network Found = 0"
        progress.Maximum = AvailableChannel.Length
        progress.Value = 0
        Button1.Enabled = False

        'the first tick dissociates the sniffer
        Status = SystemStatus.DISSOCIAZIONE_IN_CORSO
        SecondaryStatus = SystemStatus.RICERCA_RETI
        Timer1.Interval = 100
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The channel loop: 99 first (Serial.vb's DISSOCIAZIONE_IN_CORSO restarts the timer), then 48 on each
    ''' channel of AvailableChannel (Serial.vb's RICERCA_RETI counts ChannelIndex and restarts the timer).
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        If Status = SystemStatus.DISSOCIAZIONE_IN_CORSO And SecondaryStatus = SystemStatus.RICERCA_RETI Then
            'dissociate sniffer from its network
            info_message.Text = "Dissociate sniffer..."
            CommLog.AddNormalString("-> Dissociate sniffer", Color.Blue)
            SendCommand(0, Command.COMMAND_Dissociate, Nothing)
            Exit Sub
        End If

        If ChannelIndex > AvailableChannel.Length - 1 Then
            'all channels done
            Status = SystemStatus.IDLE
            SecondaryStatus = SystemStatus.IDLE
            Button1.Enabled = True
            info_message.Text = "Search is over"
            CommLog.AddNormalString("<- Network search is over", Color.Green)
            Exit Sub
        End If

        'find networks on channel
        Status = SystemStatus.RICERCA_RETI
        SecondaryStatus = SystemStatus.IDLE
        info_message.Text = "Search on channel " & AvailableChannel(ChannelIndex) & "..."
        CommLog.AddNormalString("-> Find networks on channel " & AvailableChannel(ChannelIndex), Color.Blue)
        ' The sniffer scans for 2 ^ (TimeToScan - 6) seconds (4 s for 8), then answers: the reply
        ' timeout is 5 s longer.
        SendCommand(0, Command.COMMAND_Find_Network_On_Channel, New Byte() {AvailableChannel(ChannelIndex), TimeToScan}, (2 ^ (TimeToScan - 6) + 5) * 1000)
    End Sub

    ''' <summary>
    ''' Joins the selected network (AGGIORNA_INFO_SNIFFER); with another text than "Connect" the finder
    ''' chooses the service network for NewDevice (CHANGE_SERVICE_NETWORK).
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Select a network in the list", MsgBoxStyle.Information, "Network Finder")
            Exit Sub
        End If

        Dim r As DataRowView = DataGridView1.SelectedRows(0).DataBoundItem
        Dim channel As Integer = r("Channel")
        Dim panID As Integer = CInt("&H" & r("PanID"))

        Status = SystemStatus.RICHIESTA_ASSOCIAZIONE
        If Button2.Text = "Connect" Then
            SecondaryStatus = SystemStatus.AGGIORNA_INFO_SNIFFER
        Else
            SecondaryStatus = SystemStatus.CHANGE_SERVICE_NETWORK
        End If
        CommLog.AddNormalString("-> Associate sniffer to channel " & channel & " PanID 0x" & r("PanID"), Color.Blue)
        SendCommand(0, Command.COMMAND_Associate, New Byte() {channel, panID \ 256, panID And 255})
    End Sub
End Class
