''' <summary>
''' Sends four-byte trigger commands over the shared serial manager and records the request in the
''' shared Status and SecondaryStatus values. Button1 addresses the destination node and sets the
''' normal boot request. The timer tick addresses the source node with a different first byte and
''' sets the clone boot request.
''' </summary>
Public Class FirmwareUpgrade

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This one-element array is replaced by the ReDim below, which makes it four bytes long to
        ' match Len.
        Dim messaggio() As Byte = New Byte(0) {}
        Dim NewMex As SerialPortManagerControl.MessageFromPC

        NewMex.Adr = destination.Text
        NewMex.Com = Command.COMMAND_Trig_Command

        ReDim messaggio(3)
        ' Only this first byte differs from the timer's message, &HBB here and &HBA there.
        messaggio(0) = &HBB
        messaggio(1) = &H50
        messaggio(2) = &H52
        messaggio(3) = &H43
        NewMex.Len = 4
        NewMex.dataBuffer = messaggio
        Serial.SerialManager.SendSerialMessage(NewMex, 5000)

        ' Timer1_Tick sets RICHIESTA_BOOT_CLONE after its own send.
        Status = SystemStatus.RICHIESTA_BOOT_NORMAL
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim messaggio() As Byte = New Byte(0) {}
        Dim NewMex As SerialPortManagerControl.MessageFromPC

        ' The timer turns itself off first, so each enable produces exactly one send to the
        ' source.
        Timer1.Enabled = False

        NewMex.Adr = source.Text
        NewMex.Com = Command.COMMAND_Trig_Command

        ReDim messaggio(3)
        messaggio(0) = &HBA
        messaggio(1) = &H50
        messaggio(2) = &H52
        messaggio(3) = &H43
        NewMex.Len = 4
        NewMex.dataBuffer = messaggio
        Serial.SerialManager.SendSerialMessage(NewMex, 5000)

        Status = SystemStatus.RICHIESTA_BOOT_CLONE
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub

End Class
