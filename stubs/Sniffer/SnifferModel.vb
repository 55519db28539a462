' Stand-in for the radio side of RaldeRix: the sniffer (radio coordinator) and the radio networks
' and devices it can reach. This is the state; SnifferLink answers the program's frames from it.
' Every access from another thread (tests) should hold SyncLock on the model.

''' <summary>The sniffer and the radio world around it.</summary>
Public Class SnifferModel
    Public MAC(7) As Byte               ' low byte first
    Public Firmware(2) As Byte
    Public Channel As Integer
    Public PanID As Integer
    ''' <summary>0 no network, 2 joined.</summary>
    Public NetworkState As Integer
    Public StackUp As Integer
    Public Networks As New List(Of RadioNetwork)
    ''' <summary>Energy per channel, indexes 11..26 used (lower is quieter).</summary>
    Public Energy(26) As Integer
    ''' <summary>Addresses reported by 51 since the last 50 (address acquisition reset).</summary>
    Public Acquired As New List(Of Integer)
    ''' <summary>How many 50 requests were received.</summary>
    Public AcquisitionResets As Integer

    Public Const ServiceChannel As Integer = 11
    Public Const ServicePanID As Integer = &HB0B

    Public ReadOnly Property Joined As Boolean
        Get
            Return NetworkState = 2
        End Get
    End Property

    ''' <summary>The network the sniffer is joined to, or Nothing.</summary>
    Public Function CurrentNetwork() As RadioNetwork
        If Not Joined Then Return Nothing
        Return FindNetwork(Channel, PanID)
    End Function

    Public Function FindNetwork(ByVal ch As Integer, ByVal pan As Integer) As RadioNetwork
        For Each n As RadioNetwork In Networks
            If n.Channel = ch AndAlso n.PanID = pan Then Return n
        Next
        Return Nothing
    End Function

    Public Function NetworksOn(ByVal ch As Integer) As List(Of RadioNetwork)
        Dim l As New List(Of RadioNetwork)
        For Each n As RadioNetwork In Networks
            If n.Channel = ch Then l.Add(n)
        Next
        Return l
    End Function

    ''' <summary>Joins (and creates when missing) the network on ch / pan.</summary>
    Public Function Join(ByVal ch As Integer, ByVal pan As Integer) As RadioNetwork
        Dim n As RadioNetwork = FindNetwork(ch, pan)
        If n Is Nothing Then
            n = New RadioNetwork(ch, pan)
            Networks.Add(n)
        End If
        Channel = ch
        PanID = pan
        NetworkState = 2
        StackUp = 1
        Return n
    End Function

    Public Sub Leave()
        NetworkState = 0
    End Sub

    ''' <summary>Finds a device by address on the current network (also silent/dissociated ones).</summary>
    Public Function FindDevice(ByVal address As Integer) As RadioDevice
        Dim n As RadioNetwork = CurrentNetwork()
        If n Is Nothing Then Return Nothing
        Return n.Find(address)
    End Function

    Public Shared Function CreateDefault() As SnifferModel
        Dim m As New SnifferModel
        m.MAC = New Byte() {&H1, &HAA, &H55, &H0, &H0, &H6F, &HD, &H0}
        m.Firmware = New Byte() {2, 1, 7}
        Dim e() As Integer = {150, 120, 95, 110, 160, 88, 101, 97, 35, 140, 77, 90, 115, 84, 102, 66}
        For ch As Integer = 11 To 26
            m.Energy(ch) = e(ch - 11)
        Next

        ' Main network: masters 1 and 4 with slaves, a plain router and a silent device.
        Dim main As New RadioNetwork(15, &H1234)
        Dim d As RadioDevice
        d = RadioDevice.Create(1, 200) : d.Topology = 1
        d.SetText("Home", "Zone A", "Living")
        d.Terminal = True : d.TerminalIntegers = 10 : d.TerminalAnalogs = 20 : d.TerminalDigitals = 12
        d.FillTerminalValues()
        main.Devices.Add(d)
        Dim s2 As RadioDevice = RadioDevice.Create(2, 190)
        s2.Topology = 2 : s2.MasterAddress = 1 : s2.SetText("Home", "Zone A", "Kitchen")
        main.Devices.Add(s2)
        Dim s3 As RadioDevice = RadioDevice.Create(3, 185)
        s3.Topology = 2 : s3.MasterAddress = 1 : s3.SetText("Home", "Zone A", "Bath")
        main.Devices.Add(s3)
        d.SetSlaves(New RadioDevice() {s2, s3})
        Dim m4 As RadioDevice = RadioDevice.Create(4, 210)
        m4.Topology = 1 : m4.SetText("Home", "Zone B", "Office")
        main.Devices.Add(m4)
        Dim s5 As RadioDevice = RadioDevice.Create(5, 175)
        s5.Topology = 2 : s5.MasterAddress = 4 : s5.SetText("Home", "Zone B", "Store")
        main.Devices.Add(s5)
        m4.SetSlaves(New RadioDevice() {s5})
        d = RadioDevice.Create(6, 220) : d.Topology = 0 : d.SetText("Home", "", "Router")
        main.Devices.Add(d)
        d = RadioDevice.Create(7, 160) : d.Topology = 0 : d.SetText("Home", "", "Far") : d.Silent = True
        main.Devices.Add(d)
        m.Networks.Add(main)

        Dim other As New RadioNetwork(15, &H5678)
        other.Devices.Add(RadioDevice.Create(1, 180, &H21))
        m.Networks.Add(other)
        Dim n20 As New RadioNetwork(20, &H2222)
        n20.Devices.Add(RadioDevice.Create(1, 170, &H31))
        m.Networks.Add(n20)

        ' Service network: new, unconfigured devices (memory all zero).
        Dim service As New RadioNetwork(ServiceChannel, ServicePanID)
        service.Devices.Add(RadioDevice.Create(1, 205, &H41))
        service.Devices.Add(RadioDevice.Create(2, 195, &H42))
        m.Networks.Add(service)

        m.Join(15, &H1234)
        Return m
    End Function
End Class

''' <summary>A radio network on one channel.</summary>
Public Class RadioNetwork
    Public Channel As Integer
    Public PanID As Integer
    Public Devices As New List(Of RadioDevice)

    Public Sub New(ByVal ch As Integer, ByVal pan As Integer)
        Channel = ch
        PanID = pan
    End Sub

    Public Function Find(ByVal address As Integer) As RadioDevice
        For Each d As RadioDevice In Devices
            If d.Address = address Then Return d
        Next
        Return Nothing
    End Function

    ''' <summary>Lowest address 1..254 no device here uses.</summary>
    Public Function FreeAddress() As Integer
        For a As Integer = 1 To 254
            If Find(a) Is Nothing Then Return a
        Next
        Return 0
    End Function
End Class

''' <summary>A device (router: master, slave or plain router) on a radio network.</summary>
Public Class RadioDevice
    Public Address As Integer
    Public [Short] As Integer
    Public MAC(7) As Byte               ' low byte first
    Public Release(2) As Byte
    Public Firmware(2) As Byte
    ''' <summary>Link value reported as Rs2 (>= 128 is negative dBm: 200 = -56 dBm).</summary>
    Public Link As Integer
    Public ResetCounter As Integer
    Public ResetType As Integer = 1
    Public ResetTime As DateTime = DateTime.Now
    Public ShortChanges As Integer
    Public RadioPower As Integer = 3
    Public Buzzer As Boolean
    ''' <summary>"" normal, "Normal" / "Clone" after a 99 boot request.</summary>
    Public BootMode As String = ""
    Public Dissociated As Boolean
    Public Silent As Boolean
    Public DuplicateCount As Integer = 1
    Public PendingChannel As Integer = -1
    Public PendingPan As Integer = -1
    Public Memory(2047) As Byte

    Public Terminal As Boolean
    Public TerminalIntegers As Integer
    Public TerminalAnalogs As Integer
    Public TerminalDigitals As Integer
    Public TerminalAddress As Integer = 1
    Public TerminalFirmware() As Byte = {1, 0, 3}
    Public TerminalDeviceID As Integer = 7
    Public TerminalBios As Integer = 2
    Public TerminalUpdateStatus As Integer
    Public TerminalSecondsLast As Integer = 4
    Public TerminalCommCount As Integer = 321

    Public FanCoilStatus As Integer = 1
    Public FanCoilValid As Integer = 1
    Public FanCoilModel As Integer = 3
    Public FanCoilFirmware As Integer = 12
    Public FanCoilErrors As Integer = 2
    Public PacketBuffers As Integer = 24

    Public Const ConfigAddress As Integer = &H80
    Public Const TextAddress As Integer = &HC0
    Public Const AnalogAddress As Integer = 800
    Public Const IntegerAddress As Integer = 928
    Public Const DigitalAddress As Integer = 1056
    Public Const InfoLength As Integer = &H34

    ''' <summary>A device with address, link and a MAC/short derived from seed (default address).</summary>
    Public Shared Function Create(ByVal address As Integer, ByVal link As Integer, Optional ByVal seed As Integer = -1) As RadioDevice
        If seed < 0 Then seed = address
        Dim d As New RadioDevice
        d.Address = address
        d.Link = link
        d.Short = (&H1000 * (seed Mod 16) + &H2B * seed + &H5) And &HFFFF
        d.MAC = New Byte() {CByte(seed And 255), &H10, &H20, &H30, &H0, &H6F, &HD, &H0}
        d.Release = New Byte() {1, 2, CByte(seed Mod 10)}
        d.Firmware = New Byte() {3, 0, CByte(seed Mod 10)}
        d.ResetCounter = 2 + seed Mod 5
        Return d
    End Function

    ''' <summary>0 router, 1 master, 2 slave (memory 0x80).</summary>
    Public Property Topology As Integer
        Get
            Return Memory(ConfigAddress)
        End Get
        Set(ByVal value As Integer)
            Memory(ConfigAddress) = CByte(value)
        End Set
    End Property

    ''' <summary>125 router, 126 master, 127 slave.</summary>
    Public ReadOnly Property TypeCode As Integer
        Get
            Return 125 + Topology
        End Get
    End Property

    Public Property MasterAddress As Integer
        Get
            Return Memory(ConfigAddress + 14)
        End Get
        Set(ByVal value As Integer)
            Memory(ConfigAddress + 14) = CByte(value)
        End Set
    End Property

    ''' <summary>Slave count, S1..S10 and na1..na10 from the given slaves.</summary>
    Public Sub SetSlaves(ByVal slaves() As RadioDevice)
        Memory(ConfigAddress + 3) = CByte(slaves.Length)
        For i As Integer = 0 To 9
            Dim a As Integer = 0, sh As Integer = 0
            If i < slaves.Length Then a = slaves(i).Address : sh = slaves(i).Short
            Memory(ConfigAddress + 4 + i) = CByte(a)
            Memory(ConfigAddress + 15 + 2 * i) = CByte(sh >> 8)
            Memory(ConfigAddress + 16 + 2 * i) = CByte(sh And 255)
        Next
    End Sub

    Public Sub SetText(ByVal domain As String, ByVal zone As String, ByVal name As String)
        Dim t() As String = {domain, zone, name}
        For f As Integer = 0 To 2
            For i As Integer = 0 To 15
                Dim b As Byte = 0
                If i < t(f).Length Then b = CByte(Asc(t(f).Chars(i)))
                Memory(TextAddress + 16 * f + i) = b
            Next
        Next
    End Sub

    ''' <summary>Field 0 domain, 1 zone, 2 name.</summary>
    Public Function GetText(ByVal field As Integer) As String
        Dim s As String = ""
        For i As Integer = 0 To 15
            Dim b As Byte = Memory(TextAddress + 16 * field + i)
            If b <> 0 Then s &= Chr(b)
        Next
        Return s
    End Function

    ''' <summary>Analog word (index 1..64), big-endian signed.</summary>
    Public Function GetAnalog(ByVal index As Integer) As Integer
        Return Word(AnalogAddress + 2 * (index - 1))
    End Function

    Public Function GetInteger(ByVal index As Integer) As Integer
        Return Word(IntegerAddress + 2 * (index - 1))
    End Function

    Public Function GetDigital(ByVal index As Integer) As Integer
        Return Memory(DigitalAddress + index - 1)
    End Function

    Private Function Word(ByVal addr As Integer) As Integer
        Dim v As Integer = Memory(addr) * 256 + Memory(addr + 1)
        If v >= &H8000 Then v -= &H10000
        Return v
    End Function

    Private Sub SetWord(ByVal addr As Integer, ByVal v As Integer)
        Memory(addr) = CByte((v >> 8) And 255)
        Memory(addr + 1) = CByte(v And 255)
    End Sub

    ''' <summary>Some distinct values in the terminal variables (800..1119).</summary>
    Public Sub FillTerminalValues()
        For i As Integer = 1 To 64
            SetWord(AnalogAddress + 2 * (i - 1), 200 + 5 * i - If(i = 3, 300, 0))
            SetWord(IntegerAddress + 2 * (i - 1), 10 * i)
            Memory(DigitalAddress + i - 1) = CByte(i Mod 2)
        Next
    End Sub

    ''' <summary>The 0x34-byte info block (memory 0..0x33) built from the state.</summary>
    Public Function InfoBlock(ByVal net As RadioNetwork) As Byte()
        Dim b(InfoLength - 1) As Byte
        b(0) = CByte(TypeCode)
        b(1) = CByte(Address)
        Array.Copy(MAC, 0, b, 2, 8)
        Array.Copy(Firmware, 0, b, 10, 3)
        b(13) = CByte(ResetType)
        b(14) = CByte((ResetCounter >> 8) And 255) : b(15) = CByte(ResetCounter And 255)
        Dim secs As Long = CLng(Math.Floor((DateTime.Now - ResetTime).TotalSeconds)) + 3600
        b(16) = CByte((secs >> 24) And 255) : b(17) = CByte((secs >> 16) And 255)
        b(18) = CByte((secs >> 8) And 255) : b(19) = CByte(secs And 255)
        b(20) = CByte(Me.Short >> 8) : b(21) = CByte(Me.Short And 255)
        b(22) = CByte((ShortChanges >> 8) And 255) : b(23) = CByte(ShortChanges And 255)
        If net IsNot Nothing Then
            b(24) = CByte(net.Channel)
            b(25) = CByte(net.PanID >> 8) : b(26) = CByte(net.PanID And 255)
            b(28) = 2
        End If
        b(27) = CByte(RadioPower)
        b(29) = Memory(ConfigAddress + 3)
        b(30) = CByte(FanCoilStatus)
        b(31) = CByte(FanCoilValid)
        b(32) = CByte(FanCoilModel)
        b(33) = CByte(FanCoilFirmware)
        b(34) = CByte((FanCoilErrors >> 8) And 255) : b(35) = CByte(FanCoilErrors And 255)
        If Terminal Then
            b(36) = CByte(TerminalAddress)
            Array.Copy(TerminalFirmware, 0, b, 37, 3)
            b(40) = CByte(TerminalDeviceID)
            b(41) = CByte(TerminalBios)
            b(42) = CByte(TerminalUpdateStatus)
            b(43) = CByte(TerminalIntegers)
            b(44) = CByte(TerminalAnalogs)
            b(45) = CByte(TerminalDigitals)
            b(46) = CByte((TerminalSecondsLast >> 8) And 255) : b(47) = CByte(TerminalSecondsLast And 255)
            b(48) = CByte((TerminalCommCount >> 8) And 255) : b(49) = CByte(TerminalCommCount And 255)
        End If
        b(50) = CByte(PacketBuffers)
        Return b
    End Function
End Class
