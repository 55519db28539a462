' Stand-in for the sniffer's serial side: reads the program's frames { Adr Com Len data crc } and
' answers { Rs1 Lq1 Rs2 Lq2 Adr Com Len data crc } computed from the SnifferModel.

''' <summary>One answer frame, sent after DelayMs.</summary>
Public Class SnifferReply
    Public Rs1 As Integer = 210
    Public Lq1 As Integer = 255
    Public Rs2 As Integer
    Public Lq2 As Integer
    Public Adr As Integer
    Public Com As Integer
    Public Data() As Byte
    Public DelayMs As Integer

    ''' <summary>The bytes on the wire.</summary>
    Public Function ToFrame() As Byte()
        Dim f As New List(Of Byte)
        f.Add(CByte(Asc("{")))
        f.Add(CByte(Rs1)) : f.Add(CByte(Lq1)) : f.Add(CByte(Rs2)) : f.Add(CByte(Lq2))
        f.Add(CByte(Adr)) : f.Add(CByte(Com)) : f.Add(CByte(Data.Length))
        f.AddRange(Data)
        Dim crc As Integer = 0
        For i As Integer = 1 To f.Count - 1
            crc += f(i)
        Next
        f.Add(CByte(crc And 255))
        f.Add(CByte(Asc("}")))
        Return f.ToArray()
    End Function
End Class

''' <summary>The sniffer on a serial line.</summary>
Public Class SnifferLink
    Private m_Model As SnifferModel

    ''' <summary>When True nothing is answered at all (the program's "Sniffer Timeout").</summary>
    Public Property Silent As Boolean

    ''' <summary>Frames received with a good crc (Adr, Com, data), for inspection.</summary>
    Public Received As New List(Of Byte())

    Public Sub New(ByVal model As SnifferModel)
        m_Model = model
    End Sub

    ''' <summary>The model answered from; may be replaced while running.</summary>
    Public Property Model As SnifferModel
        Get
            Return m_Model
        End Get
        Set(ByVal value As SnifferModel)
            m_Model = value
        End Set
    End Property

    ''' <summary>Blocking loop until the stream ends.</summary>
    Public Sub Run(ByVal port As IO.Stream)
        Dim frame As New List(Of Byte)
        Dim started As Boolean = False
        Dim len As Integer = -1
        Do
            Dim c As Integer
            Try
                c = port.ReadByte()
            Catch ex As Exception
                Exit Do
            End Try
            If c < 0 Then Exit Do
            If Not started Then
                If c = Asc("{") Then
                    started = True
                    frame.Clear()
                    len = -1
                End If
                Continue Do
            End If
            frame.Add(CByte(c))
            If frame.Count = 3 Then len = frame(2)
            ' frame = Adr Com Len data(len) crc '}'
            If len >= 0 AndAlso frame.Count = len + 5 Then
                started = False
                If frame(frame.Count - 1) <> Asc("}") Then Continue Do
                Dim crc As Integer = 0
                For i As Integer = 0 To len + 2
                    crc += frame(i)
                Next
                If (crc And 255) <> frame(len + 3) Then Continue Do
                Dim data(len - 1) As Byte
                frame.CopyTo(3, data, 0, len)
                SyncLock Received
                    Received.Add(frame.GetRange(0, len + 3).ToArray())
                End SyncLock
                If Silent Then Continue Do
                For Each r As SnifferReply In Answer(frame(0), frame(1), data)
                    If r.DelayMs > 0 Then Thread.Sleep(r.DelayMs)
                    Dim b() As Byte = r.ToFrame()
                    Try
                        port.Write(b, 0, b.Length)
                        port.Flush()
                    Catch ex As Exception
                        Exit Do
                    End Try
                Next
            End If
        Loop
    End Sub

    ''' <summary>The replies to one request, computed from (and changing) the model.</summary>
    Public Function Answer(ByVal adr As Integer, ByVal com As Integer, ByVal data() As Byte) As List(Of SnifferReply)
        Dim m As SnifferModel = m_Model
        Dim l As New List(Of SnifferReply)
        If data Is Nothing Then data = New Byte() {}
        SyncLock m
            Dim r As SnifferReply = Reply(adr, com, data, m)
            If r IsNot Nothing Then l.Add(r)
        End SyncLock
        Return l
    End Function

    Private Function Make(ByVal adr As Integer, ByVal com As Integer, ByVal data() As Byte, Optional ByVal rs2 As Integer = 0) As SnifferReply
        Dim r As New SnifferReply
        r.Adr = adr
        r.Com = com
        r.Data = data
        r.Rs2 = rs2
        If rs2 <> 0 Then r.Lq2 = 255
        Return r
    End Function

    Private Function Fail(ByVal adr As Integer, ByVal code As Integer, ByVal param As Integer, Optional ByVal delay As Integer = 0) As SnifferReply
        Dim r As SnifferReply = Make(adr, 36, New Byte() {CByte(code), CByte(param And 255)})
        r.DelayMs = delay
        Return r
    End Function

    Private Shared Function Arg(ByVal data() As Byte, ByVal i As Integer) As Integer
        If i < data.Length Then Return data(i)
        Return 0
    End Function

    Private Function Reply(ByVal adr As Integer, ByVal com As Integer, ByVal data() As Byte, ByVal m As SnifferModel) As SnifferReply
        ' Commands for the sniffer itself.
        Select Case com
            Case 48
                Dim ch As Integer = Arg(data, 0)
                Dim dur As Integer = Math.Max(0, Math.Min(Arg(data, 1), 14))
                Dim d As New List(Of Byte) From {CByte(ch), 0, 0}
                For Each n As RadioNetwork In m.NetworksOn(ch)
                    d.Add(CByte(n.PanID >> 8)) : d.Add(CByte(n.PanID And 255))
                Next
                Dim r As SnifferReply = Make(adr, com, d.ToArray())
                ' In this stub the scan reply is sent after 200 * 2 ^ (duration - 8) ms, so 200 ms
                ' for a duration of 8. Network_Finder expects the sniffer to scan for 2 ^
                ' (duration - 6) seconds, which is 4 s for 8, and waits up to 5 s longer than
                ' that. The stub therefore answers much sooner than the program's timing assumes.
                r.DelayMs = CInt(200 * Math.Pow(2, dur - 8))
                Return r
            Case 49
                Dim ch As Integer = Arg(data, 0)
                Dim en As Integer = 0
                If ch >= 11 AndAlso ch <= 26 Then en = m.Energy(ch)
                Return Make(adr, com, New Byte() {CByte(ch), 0, 0, CByte(en)})
            Case 110
                m.Join(Arg(data, 0), Arg(data, 1) * 256 + Arg(data, 2))
                Return Make(adr, com, New Byte() {CByte(Arg(data, 0)), CByte(Arg(data, 1)), CByte(Arg(data, 2))})
            Case 50
                m.Acquired.Clear()
                m.AcquisitionResets += 1
                Return Make(adr, com, New Byte() {0})
            Case 52
                Dim d As New List(Of Byte)
                Dim n As RadioNetwork = m.CurrentNetwork()
                If n IsNot Nothing Then
                    For Each dv As RadioDevice In n.Devices
                        If Not dv.Dissociated Then d.Add(CByte(dv.Address))
                    Next
                End If
                Return Make(adr, com, d.ToArray())
            Case 51
                Dim a As Integer = Arg(data, 0)
                Dim dv As RadioDevice = m.FindDevice(a)
                If dv Is Nothing OrElse dv.Dissociated Then Return Fail(adr, 51, a)
                If Not m.Acquired.Contains(a) Then m.Acquired.Add(a)
                Dim d As New List(Of Byte)
                d.Add(CByte(a)) : d.Add(CByte(dv.Short >> 8)) : d.Add(CByte(dv.Short And 255))
                d.AddRange(dv.MAC)
                d.Add(CByte(dv.TypeCode))
                d.AddRange(dv.Release)
                d.Add(CByte(dv.DuplicateCount))
                Return Make(adr, com, d.ToArray())
        End Select

        If adr = 0 Then
            Select Case com
                Case 33
                    Dim d(17) As Byte
                    Array.Copy(m.MAC, 0, d, 0, 8)
                    Array.Copy(m.Firmware, 0, d, 10, 3)
                    d(13) = CByte(m.Channel)
                    d(14) = CByte(m.PanID >> 8) : d(15) = CByte(m.PanID And 255)
                    d(16) = CByte(m.StackUp)
                    d(17) = CByte(m.NetworkState)
                    Return Make(adr, com, d)
                Case 99
                    m.Leave()
                    Return Make(adr, com, New Byte() {0})
            End Select
            Return Fail(adr, 50, com)
        End If

        ' Commands for a device on the current network.
        Dim net As RadioNetwork = m.CurrentNetwork()
        Dim dev As RadioDevice = Nothing
        If net IsNot Nothing Then dev = net.Find(adr)
        If dev Is Nothing OrElse dev.Silent OrElse dev.Dissociated Then Return Fail(adr, 57, adr, 100)

        Select Case com
            Case 33
                Return Make(adr, com, New Byte() {CByte(dev.Address), CByte(dev.Short >> 8), CByte(dev.Short And 255)}, dev.Link)
            Case 99
                Dim echo() As Byte = data
                If data.Length = 0 Then echo = New Byte() {0}
                Dim prc As Boolean = data.Length >= 4 AndAlso data(1) = Asc("P") AndAlso data(2) = Asc("R") AndAlso data(3) = Asc("C")
                If prc AndAlso data(0) = &HBB Then
                    dev.BootMode = "Normal"
                ElseIf prc AndAlso data(0) = &HBA Then
                    dev.BootMode = "Clone"
                ElseIf prc AndAlso data(0) = &HAA Then
                    dev.ResetCounter += 1
                    dev.ResetTime = DateTime.Now
                Else
                    Dim target As RadioNetwork = Nothing
                    If dev.PendingChannel >= 0 Then target = m.FindNetwork(dev.PendingChannel, dev.PendingPan)
                    dev.PendingChannel = -1
                    dev.PendingPan = -1
                    If target IsNot Nothing AndAlso target IsNot net Then
                        net.Devices.Remove(dev)
                        dev.Address = target.FreeAddress()
                        dev.Short = (dev.Short * 7 + &H1F3) And &HFFFF
                        dev.ShortChanges += 1
                        target.Devices.Add(dev)
                    Else
                        dev.Dissociated = True
                    End If
                End If
                Return Make(adr, com, echo, dev.Link)
            Case 78
                Dim d(75) As Byte
                Array.Copy(dev.Memory, RadioDevice.ConfigAddress, d, 3, 15)
                Array.Copy(dev.Memory, RadioDevice.TextAddress, d, 21, 48)
                d(72) = CByte(If(dev.Terminal, 1, 0))
                d(73) = CByte(dev.TerminalIntegers)
                d(74) = CByte(dev.TerminalAnalogs)
                d(75) = CByte(dev.TerminalDigitals)
                Return Make(adr, com, d, dev.Link)
            Case 83
                Dim count As Integer = Arg(data, 0)
                Dim addr As Integer = Arg(data, 1) * 256 + Arg(data, 2)
                For i As Integer = 0 To count - 1
                    If 3 + i >= data.Length OrElse addr + i > 2047 Then Exit For
                    dev.Memory(addr + i) = data(3 + i)
                Next
                Return Make(adr, com, data, dev.Link)
            Case 76
                Dim count As Integer = Arg(data, 0)
                Dim addr As Integer = Arg(data, 1) * 256 + Arg(data, 2)
                Dim info() As Byte = dev.InfoBlock(net)
                Dim d As New List(Of Byte) From {CByte(count), CByte(Arg(data, 1)), CByte(Arg(data, 2))}
                For i As Integer = 0 To count - 1
                    Dim a As Integer = addr + i
                    If a < RadioDevice.InfoLength Then
                        d.Add(info(a))
                    ElseIf a <= 2047 Then
                        d.Add(dev.Memory(a))
                    Else
                        d.Add(0)
                    End If
                Next
                Return Make(adr, com, d.ToArray(), dev.Link)
            Case 98
                dev.Buzzer = Arg(data, 0) <> 0
                Return Make(adr, com, data, dev.Link)
            Case 111
                Dim ch As Integer = Arg(data, 0)
                Dim lo As Integer = Arg(data, 2)
                For Each n As RadioNetwork In m.NetworksOn(ch)
                    If (n.PanID And 255) = lo Then
                        dev.PendingChannel = n.Channel
                        dev.PendingPan = n.PanID
                        Exit For
                    End If
                Next
                Return Make(adr, com, data, dev.Link)
        End Select
        Return Fail(adr, 50, com)
    End Function
End Class
