Public Class CreateNet

    ''' <summary>
    ''' Associates the sniffer with the channel and PanID the user gave (Serial Case 4/5 opens
    ''' Network_Data).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sm As New SerialPortManagerControl.MessageFromPC
        Dim p As Integer = PanID.Value

        sm.Adr = 0
        sm.Com = 110
        sm.Len = 3
        sm.dataBuffer = New Byte() {Channel.Value, p \ 256, p And 255}
        Status = 4
        SecondaryStatus = 5
        CommLog.AddNormalString("-> Create network on channel " & Channel.Value & " PanID 0x" & Hex(p), Color.Blue)
        SerialManager.SendSerialMessage(sm, 5000)
    End Sub
End Class
