Imports System.IO.Ports
Imports System.Timers
Imports System.Threading

''' <summary>
''' Sends framed commands to one controller at a time and matches each framed reply to the last
''' address and command sent. Each command gets one reply or one timeout, reported through
''' ReceivedPacked.
''' </summary>
Public Class SerialPortManagerControl
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Reply timeout. Its Elapsed handler runs on a thread-pool thread, so ReceivedPacked handlers
    ''' must marshal to the UI themselves.
    ''' </summary>
    Private timer As System.Timers.Timer

    ' LastTXBuffer contain the last message sent with timeout control (SendSerialMessage)
    Private m_LastTXBuffer() As Byte

    Dim lasttimeout As Integer

    Private WithEvents Comm As IO.Ports.SerialPort
    ' Mono's reader thread for the port (see StartAtSerialPorts).
    Private reader As Thread
    ''' <summary>
    ''' Holds one received frame. The header uses indexes 0 to 7, so a frame ends at index Len + 9.
    ''' </summary>
    Dim BufferRX(1000) As Byte
    Dim IndexRX As Integer
    Dim MessageStarted As Boolean = False
    Dim ByteIndex As Integer = 0
    Dim m_CommandSent As Byte
    Dim m_AddressSent As Byte

    Public Structure MessageFromPC
        Public Adr As Integer
        Public Com As Integer
        Public Len As Integer
        Public dataBuffer() As Byte

    End Structure

    Public Structure MessageFromSerial
        Public Rs1 As Integer
        Public Lq1 As Integer
        Public Rs2 As Integer
        Public Lq2 As Integer
        Public Adr As Integer
        Public Com As Integer
        Public Len As Integer
        Public dataBuffer() As Byte

    End Structure


    ''' <summary>
    ''' When Timeout is True no matching reply arrived, DataMessage is empty and dataBuffer is
    ''' Nothing. Also raised on the serial port's receive thread.
    ''' </summary>
    Public Event ReceivedPacked(ByVal DataMessage As MessageFromSerial, ByVal Timeout As Boolean)

    Public Delegate Sub RXDelegate(ByVal data As Byte)


    Sub New()

        MyBase.New()

        Comm = New SerialPort
        timer = New System.Timers.Timer
        timer.Enabled = False
        AddHandler timer.Elapsed, New ElapsedEventHandler(AddressOf Timer_Timeout)  ' set timer callback

    End Sub
    Public ReadOnly Property SerialPortName() As String
        Get
            If Me.Comm Is Nothing Then
                Return "none"
            Else
                Return Me.Comm.PortName
            End If

        End Get

    End Property

    Public ReadOnly Property SerialPortIsOpen() As Boolean
        Get
            If Me.Comm.IsOpen Then
                Return True
            Else
                Return False
            End If

        End Get

    End Property

    Public ReadOnly Property LastTXBuffer() As Byte()
        Get
            Return m_LastTXBuffer

        End Get

    End Property

    Public ReadOnly Property CommandSent() As Byte
        Get
            Return m_CommandSent

        End Get

    End Property

    Public ReadOnly Property AddressSent() As Byte
        Get
            Return m_AddressSent

        End Get

    End Property

    Public Function GetAvailablePorts() As ArrayList

        Dim PortNames As New ArrayList
        Dim i As Integer

        For i = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            PortNames.Add(My.Computer.Ports.SerialPortNames(i))
        Next

        Return PortNames

    End Function

    ''' <summary>
    ''' Returns False without changing the port name when a port is already open. Only the baud rate
    ''' is set; other settings keep their SerialPort defaults.
    ''' </summary>
    Public Function StartAtSerialPorts(ByVal PortName As String) As Boolean
        ' Try to apply baudrate and open the port

        Try
            If Me.Comm.IsOpen Then
                StartAtSerialPorts = False
                Exit Function
            End If

            Me.Comm.PortName = PortName
            Me.Comm.BaudRate = 38400
            ' The reader of a port closed just before must end first, or two would share the frames.
            If reader IsNot Nothing Then reader.Join()
            Me.Comm.Open()
            ' Mono's SerialPort never raises DataReceived, so there a reader thread hands the bytes on.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                reader = New Thread(AddressOf ReadWhileOpen)
                reader.IsBackground = True
                reader.Start()
            End If

        Catch ex As Exception

            StartAtSerialPorts = False
            Exit Function

        End Try

        StartAtSerialPorts = True

    End Function

    Public Sub StopAndClosePort()
        ' Close comm port and stop the timer
        Try
            If Me.Comm.IsOpen Then Me.Comm.Close()
            timer.Enabled = False
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ReadWhileOpen()
        Do While Me.Comm.IsOpen
            Try
                If Me.Comm.BytesToRead > 0 Then Comm_DataReceived(Me.Comm, Nothing) Else Thread.Sleep(5)
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Sub Comm_DataReceived(ByVal sender As Object, ByVal e As IO.Ports.SerialDataReceivedEventArgs) Handles Comm.DataReceived
        ' Data received by the port

        If Me.Comm Is Nothing Then Exit Sub
        If Me.Comm.BreakState = True Then Exit Sub

        Dim i As Integer
        Dim rxByte As Byte

        ' The loop bound is read once, so bytes arriving during the loop wait for the next event.
        ' While a break is present nothing is read.
        For i = 0 To Me.Comm.BytesToRead - 1
            rxByte = Me.Comm.ReadByte
            SerialPortRXData(rxByte)
        Next

    End Sub

    ''' <summary>
    ''' Byte by byte state machine. The Static state persists between calls, so a frame may arrive
    ''' split over several DataReceived events. Bytes outside a frame other than '{' are ignored,
    ''' and a '{' inside a frame is stored as data.
    ''' </summary>
    Private Sub SerialPortRXData(ByVal _data As Byte)

        Static LengthRead As Boolean = False
        Static DataIndex As Integer = 0
        Static DataLength As Integer

        Try
            ' Identify the beginning of the message
            If Chr(_data) = "{" And MessageStarted = False Then
                BufferRX(0) = _data
                ByteIndex = 0
                MessageStarted = True
                Exit Sub
            End If

            ' Reading the length byte (6 bytes)
            If MessageStarted = True And ByteIndex = 6 Then
                ' ByteIndex is 6 after Com, so this byte is the data length. DataIndex then
                ' counts the data bytes plus the checksum.
                ByteIndex += 1
                BufferRX(ByteIndex) = _data
                DataLength = _data
                LengthRead = True
                DataIndex = 0
                Exit Sub
            End If

            ' Reading End
            If Chr(_data) = "}" And MessageStarted = True And DataIndex = DataLength + 1 Then
                ' Only a '}' arriving right after Len data bytes and the checksum closes the
                ' frame. A '}' anywhere else is kept as data. With Len = 2 the frame closes when
                ' DataIndex = 3.
                ByteIndex += 1
                BufferRX(ByteIndex) = _data
                If LengthRead = True And DataIndex >= DataLength Then
                    ' Process message
                    Dim MessageRx As MessageFromSerial

                    ' All the buffer are in Line Buffer
                    ' 0 = inizial char '{'
                    ' 1 = Rs1
                    ' 2 = Lq1
                    ' 3 = Rs2
                    ' 4 = Lq2
                    ' 5 = Address
                    ' 6 = Command
                    ' 7 = Length
                    '       DATA
                    '       CRC
                    '       '}'

                    MessageRx.Rs1 = BufferRX(1)
                    MessageRx.Lq1 = BufferRX(2)
                    MessageRx.Rs2 = BufferRX(3)
                    MessageRx.Lq2 = BufferRX(4)
                    MessageRx.Adr = BufferRX(5)
                    MessageRx.Com = BufferRX(6)
                    MessageRx.Len = DataLength
                    ' A length of 0 gives an empty dataBuffer.
                    ReDim MessageRx.dataBuffer(DataLength - 1)

                    Dim i As Integer
                    For i = 0 To DataLength - 1
                        MessageRx.dataBuffer(i) = BufferRX(8 + i)
                    Next

                    ' verify CRC and remove it
                    Dim ii As Integer
                    Dim crc As Integer
                    crc = 0
                    ' Sums Rs1 through the last data byte and keeps the low byte. With Len = 1,
                    ' '}' is at 10, the checksum at 9, and the sum covers indexes 1 to 8.
                    For ii = 1 To ByteIndex - 2
                        crc += BufferRX(ii)
                    Next
                    crc = crc And &HFF

                    If crc <> BufferRX(ByteIndex - 1) Then
                        ' CRC not equal
                        MessageStarted = False
                        DataIndex = 0
                        LengthRead = False
                        Exit Sub
                    End If

                    ' Command 36 replies are passed on whatever was last sent. All others must
                    ' match both address and command.
                    If MessageRx.Com <> Command.COMMAND_MicroRadio_Error Then
                        If Not (MessageRx.Com = m_CommandSent) Or Not (MessageRx.Adr = m_AddressSent) Then
                            MessageStarted = False
                            DataIndex = 0
                            LengthRead = False
                            Exit Sub
                        End If
                    End If

                    ' Only the awaited reply (or a command 36 one) cancels the pending timeout.
                    timer.Enabled = False
                    RaiseEvent ReceivedPacked(MessageRx, False)

                    MessageStarted = False
                    DataLength = 0
                    DataIndex = 0
                    LengthRead = False
                    For ii = 0 To BufferRX.Length - 1
                        BufferRX(ii) = 0
                    Next

                End If
                Exit Sub
            End If

            If MessageStarted = True Then
                ByteIndex += 1
                BufferRX(ByteIndex) = _data
                If LengthRead = True Then DataIndex += 1

            End If

        Catch ex As Exception
            ' The next '{' starts a new frame.
            MessageStarted = False
            DataIndex = 0
            LengthRead = False
        End Try

    End Sub

    Public Sub SendLastMessage()

        ' Check something to send

        If Me.Comm.IsOpen = False Then Exit Sub

        ' Resends using the timeout from the last SendSerialMessage call.
        timer.Interval = lasttimeout
        timer.Enabled = True

        Me.Comm.Write(m_LastTXBuffer, 0, m_LastTXBuffer.Length - 1)

    End Sub

    Public Sub SendSerialMessage(ByVal data As MessageFromPC, ByVal timeout As Integer)

        Dim i As Integer
        Dim TXBuffer(0 To 100) As Byte
        Dim crcv As Integer
        Dim messageLenght As Integer

        crcv = 0

        ' The frame is '{', Adr, Com, Len, data, checksum, '}', so Len + 6 bytes. TXBuffer has 101
        ' bytes, so Len can be at most 95, and dataBuffer must hold Len bytes.
        messageLenght = data.Len + 6

        ' The timer is armed before the port check, so a closed port still ends in a timeout
        ' report.
        timer.Interval = timeout
        timer.Enabled = True
        lasttimeout = timeout

        ' Fill Buffer
        ' 0 = inizial char '{'
        ' 1 = Address
        ' 2 = Command
        ' 3 = Length
        '       DATA
        '       CRC
        '       '}'

        TXBuffer(0) = Asc("{")
        TXBuffer(1) = data.Adr
        TXBuffer(2) = data.Com
        TXBuffer(3) = data.Len

        ' Stored for reply matching, even when the port turns out closed below.
        m_CommandSent = data.Com
        m_AddressSent = data.Adr

        For i = 0 To data.Len - 1
            TXBuffer(i + 4) = data.dataBuffer(i)
        Next

        ' calc crc over the length
        crcv = 0
        ' Sums Adr, Com, Len and the data and keeps the low byte. Adr 1, Com 2, Len 2 and data 16,
        ' 32 give a checksum of 53.
        For i = 1 To messageLenght - 3
            crcv = crcv + TXBuffer(i)
        Next
        TXBuffer(messageLenght - 2) = crcv And 255

        TXBuffer(messageLenght - 1) = Asc("}")

        ' Drops any partly received reply so it cannot be matched to this command.
        MessageStarted = False

        If Me.Comm.IsOpen = False Then Exit Sub

        Me.Comm.Write(TXBuffer, 0, messageLenght)

        ' Save last transmitted string ti be able to repeat
        ReDim m_LastTXBuffer(messageLenght)

        ' The copy has messageLenght + 1 elements, ending in a zero byte. SendLastMessage writes
        ' Length - 1 bytes, so exactly the frame is resent.
        For i = 0 To messageLenght - 1
            m_LastTXBuffer(i) = TXBuffer(i)
        Next

        ' Fire Led to signal transmit
        MainForm.FlashTXLed()

    End Sub

    ''' <summary>
    ''' Reports one timeout, then the timer stays off until the next send.
    ''' </summary>
    Private Sub Timer_Timeout(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        ' Timer has expired

        RaiseEvent ReceivedPacked(Nothing, True)
        timer.Enabled = False

    End Sub

    Private Function CalculateCRC(ByVal Buffer() As String, ByVal len As Integer) As String

        Return ""

    End Function

End Class
