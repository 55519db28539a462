Public Class CreateNet

    ''' <summary>
    ''' Associates the sniffer with the channel and PanID the user gave (Serial Case 4/5 opens
    ''' Network_Data).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim p As Integer = PanID.Value

        Status = 4
        SecondaryStatus = 5
        CommLog.AddNormalString("-> Create network on channel " & Channel.Value & " PanID 0x" & Hex(p), Color.Blue)
        SendCommand(0, 110, New Byte() {Channel.Value, p \ 256, p And 255})
    End Sub
End Class
