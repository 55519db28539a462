Public Class DataForm

    Public DeviceAddress As Integer
    ' The device's own data: the configuration block at &H80 (35 bytes), as Network_Data's
    ' TimerWrite writes it.
    Private StartBlockAddress As Integer = &H80
    Private bytetoread As Integer = 35

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim data(0) As Byte
        Dim RequestMsg As SerialPortManagerControl.MessageFromPC

        Dati.Tables("Device").Clear()
        SourceDataForm = Me

        RequestMsg.Adr = DeviceAddress
        RequestMsg.Com = Command.COMMAND_Read_Sequential_Data '"L"c
        ReDim data(2)
        RequestMsg.Len = 3
        data(0) = bytetoread
        data(1) = CInt((StartBlockAddress And &HFF00&) / &H100&)
        data(2) = CInt(StartBlockAddress And &HFF&)
        RequestMsg.dataBuffer = data
        Serial.SerialManager.SendSerialMessage(RequestMsg, 5000)
        Status = SystemStatus.RICHIESTA_DATI_DEVICE
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    Private Sub AddRow(ByVal Index As Integer, ByVal Description As String, ByVal Value As Object)
        Dim NewRow As DataRow = Dati.Tables("Device").NewRow
        NewRow("Index") = Index
        NewRow("Description") = Description
        NewRow("Value") = Value
        Dati.Tables("Device").Rows.Add(NewRow)
    End Sub

    ''' <summary>
    ''' Called with the reply to the read: [35, &amp;H00, &amp;H80, 35 bytes]. Index is the offset
    ''' in the block: 0 topology, 1 access point, 2 TX time, 3 slave count, 4-13 S1-S10, 14 master,
    ''' 15-34 na1-na10 (high byte first, shown as four hex digits).
    ''' </summary>
    Public Sub DataInterpreter(ByVal buffer() As Byte)
        Dim i As Integer
        If buffer(0) <> bytetoread Or buffer(1) * 256 + buffer(2) <> StartBlockAddress Then Exit Sub

        Dati.Tables("Device").Clear()
        AddRow(0, "Topology (0 router, 1 master, 2 slave)", buffer(3))
        AddRow(1, "Access point", buffer(4))
        AddRow(2, "TX time access point", buffer(5))
        AddRow(3, "Slave number", buffer(6))
        For i = 1 To 10
            AddRow(i + 3, "Slave S" & i, buffer(i + 6))
        Next
        AddRow(14, "Master address", buffer(17))
        For i = 1 To 10
            AddRow(13 + i * 2, "Short address na" & i, Hex(buffer(16 + i * 2) * 256 + buffer(17 + i * 2)).PadLeft(4, "0"c))
        Next
        ' What is shown now is what the device holds: only rows the user edits later are written.
        Dati.Tables("Device").AcceptChanges()
        Label1.Text = "Device " & DeviceAddress & ": data read"
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If MsgBox("Confirm write data?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Warning") <> MsgBoxResult.Yes Then Exit Sub
        Dati1.EndEdit()
        Me.BindingContext(Dati, "Device").EndCurrentEdit()
        ' Only the rows changed since the read are marked pending (write = "").
        For Each r As DataRow In Dati.Tables("Device").Rows
            If CStr(r.Item("Value", DataRowVersion.Original)) <> CStr(r.Item("Value")) Then r.Item("write") = ""
        Next
        TimerWrite.Interval = 100
        TimerWrite.Enabled = True
        SourceDataForm = Me
    End Sub

    ''' <summary>
    ''' Each tick sends one pending row with 83 [count, address high, address low, bytes]: one
    ''' byte, or two (high first) for a short address. Serial.vb re-enables the timer on the reply.
    ''' </summary>
    Private Sub TimerWrite_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWrite.Tick
        Dim Value(0) As Byte
        Dim Msg As SerialPortManagerControl.MessageFromPC
        Dim Address As Integer

        TimerWrite.Enabled = False
        Dim List() As DataRow = Dati.Tables("Device").Select("write = ''")
        If List.Length > 0 Then
            Progress.Value = 100 - ((List.Length * 100) / Dati.Tables("Device").Rows.Count)
            List(0).Item("write") = "*"
            Address = StartBlockAddress + CInt(List(0).Item("Index"))
            ' As in Network_Data's TimerWrite, a value that does not parse is skipped.
            Try
                If CInt(List(0).Item("Index")) >= 15 Then
                    Dim x As Integer = CInt("&H" & CStr(List(0).Item("Value")))
                    ReDim Value(4)
                    Value(0) = 2
                    Value(3) = CByte((x And &HFF00) / &H100)
                    Value(4) = CByte(x And &HFF)
                Else
                    ReDim Value(3)
                    Value(0) = 1
                    Value(3) = CByte(List(0).Item("Value"))
                End If
            Catch ex As Exception
                TimerWrite.Enabled = True
                Exit Sub
            End Try
            Value(1) = CInt((Address And &HFF00&) / &H100&)
            Value(2) = CInt(Address And &HFF&)
            Msg.Com = Command.COMMAND_Write_Sequential_Data '"S"c
            Msg.Adr = DeviceAddress
            Msg.dataBuffer = Value
            Msg.Len = Value.Length
            Serial.SerialManager.SendSerialMessage(Msg, 5000)
            Status = SystemStatus.SCRITTURA_DATI_DEVICE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If

        ' Reached only when no pending rows remain; ends the write.
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        Progress.Value = 0
        Dati.Tables("Device").AcceptChanges()
        Label1.Text = "Device " & DeviceAddress & ": data written"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs once, about 500 ms after the form is created, to start a read automatically.
        Timer1.Enabled = False
        Button1.PerformClick()
    End Sub
End Class
