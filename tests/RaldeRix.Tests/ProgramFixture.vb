''' <summary>
''' Brings up the stand-in sniffer on one end of a socat pty pair and the program on its own UI
''' thread, started the way My.Application starts it, with the other end among its serial ports.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public PortName As String
    Public Link As Sniffer.SnifferLink
    Public Model As Sniffer.SnifferModel
    Private standInPath As String
    Private standInPort As IO.FileStream
    Private socat As Process
    Private mainForm As Form
    Private programThread As Thread

    Public Sub New()
        Dim n As Integer = 80
        Do While IO.File.Exists("/dev/ttyS" & n) Or IO.File.Exists("/tmp/raldeix-test-" & n)
            n += 1
        Loop
        PortName = "/dev/ttyS" & n
        standInPath = "/tmp/raldeix-test-" & n
        Process.Start("rm", "-f " & PortName & " " & standInPath).WaitForExit()
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & PortName & " pty,raw,echo=0,link=" & standInPath)
        Dim waited As Integer = 0
        Do Until (IO.File.Exists(PortName) And IO.File.Exists(standInPath)) Or waited > 100
            Thread.Sleep(50) : waited += 1
        Loop
        ResetModel()

        programThread = New Thread(Sub() RaldeRix.My.MyProject.Application.Run(New String() {}))
        programThread.SetApartmentState(ApartmentState.STA)
        programThread.IsBackground = True
        programThread.Start()
        waited = 0
        Do Until mainForm IsNot Nothing Or waited > 400
            Thread.Sleep(50) : waited += 1
            If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).IsHandleCreated Then mainForm = Application.OpenForms(0)
        Loop
        WaitFor(Function() App.Connect_Form.Visible)
    End Sub

    ''' <summary>Puts a fresh default model behind the stand-in and lets it answer again.</summary>
    Public Sub ResetModel()
        Model = Sniffer.SnifferModel.CreateDefault()
        If Link IsNot Nothing Then
            Link.Model = Model
            Link.Silent = False
            Exit Sub
        End If
        Link = New Sniffer.SnifferLink(Model)
        standInPort = New IO.FileStream(standInPath, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1)
        Dim t As New Thread(Sub()
                                Try
                                    Link.Run(standInPort)
                                Catch
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub Ui(ByVal action As Action)
        mainForm.Invoke(action)
    End Sub

    Public Function Ui(Of T)(ByVal func As Func(Of T)) As T
        Return CType(mainForm.Invoke(func), T)
    End Function

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 15000) As Boolean
        Dim until As Date = Now.AddMilliseconds(timeoutMs)
        Do
            If Ui(condition) Then Return True
            Thread.Sleep(50)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>Waits for the program's modal message box, answers it and returns its text.</summary>
    Public Function AnswerMsgBox(Optional ByVal contains As String = "", Optional ByVal result As DialogResult = DialogResult.OK, Optional ByVal timeoutMs As Integer = 15000) As String
        Dim box As Form = Nothing
        Dim text As String = Nothing
        Assert.True(WaitFor(Function()
                                box = OpenBoxes().FirstOrDefault()
                                Return box IsNot Nothing
                            End Function, timeoutMs), "no message box appeared (expected: " & contains & ")")
        text = Ui(Function() BoxText(box))
        ' An answer given while the box is still starting its modal loop is lost, so it is repeated.
        Dim tries As Integer = 0
        Do
            Ui(Sub() If box.Visible Then box.DialogResult = result)
            tries += 1
        Loop Until WaitFor(Function() Not box.Visible, 500) Or tries > 20
        Assert.False(Ui(Function() box.Visible), "the message box stayed open: " & text)
        Assert.Contains(contains, text)
        Return text
    End Function

    ' The message boxes on screen, outermost first (on the program's thread only).
    Private Shared Function OpenBoxes() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" And x.Visible).ToList()
    End Function

    Private Shared Function BoxText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' Waits, as a user does before the next command, until the reply the program awaits (or its
    ''' timeout) has come; the next call on the program's thread runs after its handling.
    ''' </summary>
    Public Sub WaitForReply()
        Dim pending As Timers.Timer = CType(GetType(RaldeRix.SerialPortManagerControl).GetField("timer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(RaldeRix.Serial.SerialManager), Timers.Timer)
        WaitFor(Function() Not pending.Enabled, 20000)
        Thread.Sleep(300)
    End Sub

    ''' <summary>
    ''' Ends a test: waits for the reply still awaited, then fails the test if it left a message
    ''' box open. The boxes are closed first, so the tests after it do not meet them.
    ''' </summary>
    Public Sub AssertNothingLeft()
        WaitForReply()
        Dim left As String = CloseBoxes()
        Assert.True(left = "", "message box left open: " & left)
    End Sub

    ' Answers every message box, nested ones too, until none is left; returns their texts.
    Private Function CloseBoxes() As String
        Dim closed As New Dictionary(Of Form, String)
        Dim until As Date = Now.AddSeconds(30)
        Do
            Dim open As List(Of Form) = Ui(Function() OpenBoxes())
            If open.Count = 0 Then Exit Do
            For Each box As Form In open
                Ui(Sub()
                       closed(box) = BoxText(box)
                       box.DialogResult = DialogResult.Cancel
                   End Sub)
            Next
            Thread.Sleep(200)
        Loop While Now < until
        Return String.Join(" | ", closed.Values)
    End Function

    ''' <summary>Writes a frame to the program as the sniffer does, unasked.</summary>
    Public Sub Inject(ByVal frame As Sniffer.SnifferReply)
        Dim b() As Byte = frame.ToFrame()
        standInPort.Write(b, 0, b.Length)
        standInPort.Flush()
    End Sub

    ''' <summary>Connects through Connect_Form as a user does, if not connected yet.</summary>
    Public Sub Connect()
        If Ui(Function() RaldeRix.Serial.SerialManager.SerialPortIsOpen) Then Exit Sub
        Ui(Sub()
               App.Connect_Form.WindowState = FormWindowState.Normal
               RaldeRix.SerialPortOperations.GetAvailableSerialPort(App.Connect_Form.ListBox1)
               App.Connect_Form.ListBox1.SelectedItem = PortName
               App.Connect_Form.btn_Connect.PerformClick()
           End Sub)
        Assert.True(WaitFor(Function() App.MainForm.status_Stato.Text.StartsWith("Connected") And RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.IDLE), "not connected")
    End Sub

    Public Sub Disconnect()
        Ui(Sub() App.Connect_Form.btn_Disconnect.PerformClick())
        WaitFor(Function() Not RaldeRix.Serial.SerialManager.SerialPortIsOpen)
    End Sub

    ''' <summary>Closes every window but Connect_Form and CommLog and sets the program idle.</summary>
    Public Sub ResetProgram()
        Ui(Sub()
               For Each child As Form In App.MainForm.MdiChildren
                   If Not child Is App.Connect_Form And Not child Is App.CommLog Then child.Close()
               Next
               RaldeRix.Public_Data.Status = RaldeRix.SystemStatus.IDLE
               RaldeRix.Public_Data.SecondaryStatus = RaldeRix.SystemStatus.IDLE
           End Sub)
    End Sub

    ''' <summary>
    ''' Closes the boxes a failed test left open and ends the program's UI thread, which would
    ''' otherwise keep the run from ending.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            CloseBoxes()
            Ui(Sub() Application.Exit())
            programThread.Join(10000)
        Catch
        End Try
        Try
            Process.Start("kill", CStr(socat.Id)).WaitForExit()
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

Public Module ProgramForms
    ''' <summary>The program's own default form instances (valid on its UI thread only).</summary>
    Friend ReadOnly Property App As RaldeRix.My.MyProject.MyForms
        Get
            Return RaldeRix.My.MyProject.Forms
        End Get
    End Property
End Module
