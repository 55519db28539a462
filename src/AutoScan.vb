Public Class AutoScan
    Public ChannelValue(14) As Integer
    Public channelToTest As Integer

    ''' <summary>
    ''' Dissociates the sniffer (Status 3/30); Serial Case 3 then starts Timer1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        ProgressBar1.Value = 0
        channelToTest = 12
        Button1.Enabled = False
        Label1.Text = "Dissociate sniffer..."

        Status = 3
        SecondaryStatus = 30
        CommLog.AddNormalString("-> Dissociate sniffer", Color.Blue)
        SendCommand(0, 99, Nothing)
    End Sub

    ''' <summary>
    ''' Measures channels 12 to 26 one a tick (49, Serial Case 30 stores the value and moves
    ''' channelToTest on), then creates a network on the quietest channel (Status 4/5).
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
            Status = 30
            SecondaryStatus = 0
            Label1.Text = "Measure channel " & channelToTest & "..."
            SendCommand(0, 49, New Byte() {channelToTest})
            Exit Sub
        End If

        'quietest channel
        Dim best As Integer = 0
        For i = 1 To 14
            If ChannelValue(i) < ChannelValue(best) Then best = i
        Next
        Dim panID As Integer = New Random().Next(1, &HFFFF)

        Label1.Text = "Create network on channel " & (best + 12) & ", PanID 0x" & Hex(panID)
        Status = 4
        SecondaryStatus = 5
        CommLog.AddNormalString("-> " & Label1.Text, Color.Blue)
        SendCommand(0, 110, New Byte() {best + 12, panID \ 256, panID And 255})
    End Sub
End Class
