Public Class CreateNet

    ''' <summary>
    ''' Associates the sniffer with the channel and PanID the user gave (Serial.vb's AGGIORNA_INFO_SNIFFER opens
    ''' Network_Data).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim p As Integer = PanID.Value

        Status = SystemStatus.RICHIESTA_ASSOCIAZIONE
        SecondaryStatus = SystemStatus.AGGIORNA_INFO_SNIFFER
        CommLog.AddNormalString("-> Create network on channel " & Channel.Value & " PanID 0x" & Hex(p), Color.Blue)
        SendCommand(0, Command.COMMAND_Associate, New Byte() {Channel.Value, p \ 256, p And 255})
    End Sub
End Class
