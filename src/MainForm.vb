' Hosts the program's MDI main window, which opens the child forms from menu and toolbar items and
' keeps the splash and connect forms centred when it is resized. It creates the shared serial
' manager on load and passes each received packet to Serial.SerialPortMessageReceived on the UI
' thread. It also runs the TX/RX indicator lights, which share one timer, and asks for
' confirmation before a user-initiated close.
Imports System.Threading
Public Class MainForm

#Region "Main form definition"

    Private Sub SelectNetworkToolStripMenuItem_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles SelectNetworkToolStripMenuItem.Click
        'Open Connect form!
        Connect_Form.MdiParent = Me
        Connect_Form.Show()

    End Sub
    Private Sub NetworkFinderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkFinderToolStripMenuItem.Click
        Network_Finder.MdiParent = Me
        Network_Finder.Show()
    End Sub

    Private Sub ComunicationLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComunicationLogToolStripMenuItem.Click
        CommLog.MdiParent = Me
        CommLog.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles ExitToolStripMenuItem.Click
        'Exit program without confirmation
        Me.Close()
    End Sub

    ''' <summary>
    ''' The manager must exist before AddHandler runs, because the handler is attached to that
    ''' instance. The connect form then opens straight away at startup.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Create the ReP communication instance
        Serial.SerialManager = New SerialPortManagerControl
        'Attach an handler to the event ReceivedPacked
        AddHandler Serial.SerialManager.ReceivedPacked, AddressOf SerialManager_ReceivedPacket

        Connect_Form.MdiParent = Me
        Connect_Form.Show()


    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'Check if the splash is visible
        If Start_Point.Visible Then
            'Center the splash screen
            Start_Point.Left = CInt(Me.ClientRectangle.Width / 2 - Start_Point.Width / 2)
            ' Centres the form in the client area and then lifts it 20 pixels. For example, with a
            ' width of 800 and a splash 300 wide, Left is 250.
            Start_Point.Top = CInt(Me.ClientRectangle.Height / 2 - Start_Point.Height / 2 - 20)
        End If
        If Connect_Form.Visible Then
            'Center the connect form
            Connect_Form.Left = CInt(Me.ClientRectangle.Width / 2 - Connect_Form.Width / 2)
            Connect_Form.Top = CInt(Me.ClientRectangle.Height / 2 - Connect_Form.Height / 2 - 100)
        End If

        Me.Refresh()
    End Sub

    Private Sub Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Connect.Click
        Connect_Form.MdiParent = Me
        Connect_Form.Show()
    End Sub

    Private Sub ExitProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProgram.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only user-initiated closes ask the question, so closes for other reasons, such as a
        ' Windows shutdown, go ahead without a prompt. Answering No sets e.Cancel and keeps the
        ' program open.
        If (e.CloseReason = CloseReason.UserClosing) Then
            If Not (MsgBox("Do you really want to close the program?", MsgBoxStyle.Information Or vbYesNo, "Close program") = vbYes) Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private rxledtimeout As Integer = 0
    Private txledtimeout As Integer = 0

    ''' <summary>
    ''' The light stays lit for 5 ticks of Timer1. A flash that comes in while the light is already
    ''' lit starts the count again at 5.
    ''' </summary>
    Public Sub FlashTXLed()
        txled.BackColor = Color.Yellow
        txledtimeout = 5
        Timer1.Enabled = True
    End Sub
    Public Sub FlashRXLed()
        rxled.BackColor = Color.Green
        rxledtimeout = 5
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Each tick counts down both lights on their own and puts a light back to the system Control
    ''' colour when its count reaches 0. For example, if TX flashes and RX flashes two ticks later,
    ''' TX clears on tick 5 and RX on tick 7, and the timer stops on tick 7.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If rxledtimeout > 0 Then
            rxledtimeout -= 1
            If rxledtimeout = 0 Then
                rxled.BackColor = Color.FromName("Control")
            End If
        End If
        If txledtimeout > 0 Then
            txledtimeout -= 1
            If txledtimeout = 0 Then
                txled.BackColor = Color.FromName("Control")
            End If
        End If
        If txledtimeout = 0 And rxledtimeout = 0 Then
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Turns off the splash screen's own timer, then shows it modally, which blocks this window
        ' until the splash closes.
        SplashScreen1.Timer1.Enabled = False
        SplashScreen1.ShowDialog()

    End Sub
#End Region

#Region "Data received"

    ''' <summary>
    ''' Matches the signature of the ReceivedPacked event, so the event data can be forwarded
    ''' without changes.
    ''' </summary>
    Public Delegate Sub RXDelegate(ByVal data As SerialPortManagerControl.MessageFromSerial, ByVal Timeout As Boolean)

    Private Sub SerialManager_ReceivedPacket(ByVal DataMessage As SerialPortManagerControl.MessageFromSerial, ByVal Timeout As Boolean)

        ' BeginInvoke posts the call to this form's UI thread and returns without waiting. This
        ' makes Serial.SerialPortMessageReceived run on the UI thread whatever thread raised the
        ' event.
        Me.BeginInvoke(New RXDelegate(AddressOf Serial.SerialPortMessageReceived), DataMessage, Timeout)

    End Sub

#End Region

End Class
