' Device data windows (router info, terminal data, device data) against the stand-in's master 1.
' Expected values are taken from the stand-in's model, so other tests' writes do not matter.
<Collection("Program")>
Public Class DeviceDataTests
    Implements IDisposable
    Private ReadOnly fx As ProgramFixture

    ''' <summary>
    ''' Every test starts from a reset program with an open connection; Dispose then checks that
    ''' nothing is left behind.
    ''' </summary>
    Public Sub New(f As ProgramFixture)
        fx = f
        fx.ResetProgram()
        fx.Connect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.AssertNothingLeft()
    End Sub

    ''' <summary>
    ''' Every window in these tests is opened on address 1, so this is the device whose memory the
    ''' asserts compare against.
    ''' </summary>
    Private Function Dev() As Sniffer.RadioDevice
        Return fx.Model.FindDevice(1)
    End Function

    ''' <summary>
    ''' Returns the col value of the first row that matches the DataTable filter, or Nothing when no
    ''' row matches, so a missing row fails the Assert.Equal against a string instead of throwing.
    ''' </summary>
    Private Shared Function Cell(t As DataTable, where As String, col As String) As String
        Dim r() As DataRow = t.Select(where)
        If r.Length = 0 Then Return Nothing
        Return CStr(r(0)(col))
    End Function

    ' Clicks a button whose handler asks "Confirm write data?" and answers Yes.
    Private Sub ClickConfirmed(b As Func(Of Button))
        ' The click is posted with BeginInvoke, so the Ui call returns before the confirmation box
        ' opens. The function b is evaluated on the UI thread both times.
        fx.Ui(Sub() b().BeginInvoke(New MethodInvoker(Sub() b().PerformClick())))
        fx.AnswerMsgBox("Confirm write data?", DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub RouterInfoShowsTheDevicesInformationBlock()
        fx.Ui(Sub()
                  App.InfoRouterForm.DeviceAddress = 1
                  App.InfoRouterForm.MdiParent = App.MainForm
                  App.InfoRouterForm.Show()
              End Sub)
        Dim t As DataTable = fx.Ui(Function() App.InfoRouterForm.Dati.Tables("Device"))
        ' Waits until all 30 rows of the information block are in; checking earlier could read a
        ' partly filled table.
        Assert.True(fx.WaitFor(Function() t.Rows.Count = 30))
        Dim d As Sniffer.RadioDevice = Dev()
        Dim mac As String = ""
        ' Unlike the status bar, this table shows the EUI64 as one run of 16 hex digits, with byte
        ' 7 first and no spaces.
        For i As Integer = 7 To 0 Step -1
            mac &= d.MAC(i).ToString("X2")
        Next
        fx.Ui(Sub()
                  Assert.Equal(mac, Cell(t, "Description = 'EUI64'", "Value"))
                  Assert.Equal(d.Firmware(0) & "." & d.Firmware(1) & "." & d.Firmware(2), Cell(t, "Description = 'Firmware version'", "Value"))
                  Assert.Equal(CStr(fx.Model.CurrentNetwork().Channel), Cell(t, "Description = 'Network channel'", "Value"))
                  Assert.Equal(fx.Model.CurrentNetwork().PanID.ToString("X4"), Cell(t, "Description = 'Network PanID'", "Value"))
                  Assert.Equal(d.Short.ToString("X4"), Cell(t, "Description = 'Router ShortID'", "Value"))
                  Assert.Equal(CStr(d.TerminalAnalogs), Cell(t, "Description = 'Terminal: Analog variables'", "Value"))
              End Sub)
    End Sub

    Private Function OpenTerminal() As DataTable
        Dim d As Sniffer.RadioDevice = Dev()
        fx.Ui(Sub()
                  ' The three counts are copied from the device before Show, so the window reads,
                  ' and the table later holds, as many rows of each type as the device reports.
                  RaldeRix.SnifferData.TerminalAnalogVariables = d.TerminalAnalogs
                  RaldeRix.SnifferData.TerminalIntegerVariables = d.TerminalIntegers
                  RaldeRix.SnifferData.TerminalDigitalVariables = d.TerminalDigitals
                  App.TerminalData.DeviceAddress = 1
                  App.TerminalData.MdiParent = App.MainForm
                  App.TerminalData.Show()
              End Sub)
        Dim t As DataTable = fx.Ui(Function() App.TerminalData.Dati.Tables("Device"))
        WaitRead()
        Return t
    End Function

    ''' <summary>
    ''' A read counts as over only when rows exist, the read timer has stopped and the progress bar
    ''' is back at 0. Checking all three together keeps a read that has not started, or is still
    ''' running, from being taken as finished. The wait allows up to 20 s.
    ''' </summary>
    Private Sub WaitRead()
        ' the read ends with the extra request after the digital block (Case Else)
        Assert.True(fx.WaitFor(Function() App.TerminalData.Dati.Tables("Device").Rows.Count > 0 AndAlso
                                          Not App.TerminalData.TimerRead.Enabled AndAlso App.TerminalData.Progress.Value = 0, 20000))
    End Sub

    <Fact>
    Public Sub TerminalReadGivesTheDevicesValuesNamedCountedAndDecoded()
        Dim t As DataTable = OpenTerminal()
        Dim d As Sniffer.RadioDevice = Dev()
        fx.Ui(Sub()
                  Assert.Equal(d.TerminalAnalogs, t.Select("Type = 'An'").Length)
                  Assert.Equal(d.TerminalIntegers, t.Select("Type = 'Int'").Length)
                  Assert.Equal(d.TerminalDigitals, t.Select("Type = 'Dig'").Length)
                  Assert.Equal("An1", Cell(t, "Type = 'An' AND Index = '1'", "paramName"))
                  ' The expected numbers are turned into strings because the table holds the
                  ' values as text.
                  Assert.Equal(CStr(d.GetAnalog(1)), Cell(t, "Type = 'An' AND Index = '1'", "Value"))
                  Assert.Equal("Int10", Cell(t, "Type = 'Int' AND Index = '10'", "paramName"))
                  Assert.Equal(CStr(d.GetInteger(10)), Cell(t, "Type = 'Int' AND Index = '10'", "Value"))
                  Assert.Equal(CStr(d.GetDigital(11)), Cell(t, "Type = 'Dig' AND Index = '11'", "Value"))
                  ' rules: big-endian signed words; An16..An26 shown as "Ad=<high>,Al=<low>"
                  Assert.True(d.GetAnalog(3) < 0)
                  Assert.Equal(CStr(d.GetAnalog(3)), Cell(t, "Type = 'An' AND Index = '3'", "Value"))
                  ' If An17 is 0x0312 (786), the expected text is "Ad=3,Al=18": the high byte
                  ' comes from the shift by 8 and the low byte from the mask with 255.
                  Dim an17 As Integer = d.GetAnalog(17)
                  Assert.Equal("Ad=" & (an17 >> 8) & ",Al=" & (an17 And 255), Cell(t, "Type = 'An' AND Index = '17'", "Value"))
                  ' An15 sits just below the Ad=/Al= range, so it is shown as a plain number.
                  Assert.Equal(CStr(d.GetAnalog(15)), Cell(t, "Type = 'An' AND Index = '15'", "Value"))
              End Sub)
        ' a new read with fewer variables, from the last row scrolled into view
        fx.Ui(Sub()
                  Dim g As DataGridView = App.TerminalData.Dati1
                  ' The new read has to cope with the grid's last row being selected and scrolled
                  ' into view while the row count shrinks.
                  g.Rows(g.RowCount - 1).Selected = True
                  g.FirstDisplayedScrollingRowIndex = g.RowCount - 1
                  RaldeRix.SnifferData.TerminalIntegerVariables = 0
                  RaldeRix.SnifferData.TerminalDigitalVariables = 0
                  App.TerminalData.Button1.PerformClick()
              End Sub)
        WaitRead()
        ' The integer and digital counts were set to 0 above, so only the analog rows remain.
        Assert.Equal(d.TerminalAnalogs, fx.Ui(Function() App.TerminalData.Dati1.RowCount))
    End Sub

    <Fact>
    Public Sub WrittenTerminalValuesAreReadBack()
        Dim d As Sniffer.RadioDevice = Dev()
        ' Words are two bytes, big-endian, from offset 800. An16 is word index 15, so its low byte
        ' is at 800 + 30 + 1. Setting it to 7 is what gives the "Al=7" expected after the
        ' read-back.
        d.Memory(800 + 2 * 15 + 1) = 7 ' An16, an "Ad=" row, is not zero on the device
        ' These values are captured before the write, so the test can show that these cells come
        ' through unchanged.
        Dim an16 As Integer = d.GetAnalog(16)
        Dim dig13 As Integer = d.GetDigital(13)
        Dim t As DataTable = OpenTerminal()
        fx.Ui(Sub()
                  t.Select("Type = 'An' AND Index = '2'")(0)("Value") = "-2"
                  t.Select("Type = 'Int' AND Index = '4'")(0)("Value") = "1234"
                  t.Select("Type = 'Dig' AND Index = '12'")(0)("Value") = "1"
                  t.Select("Type = 'Dig' AND Index = '1'")(0)("Value") = "0"
              End Sub)
        ClickConfirmed(Function() App.TerminalData.Button3)
        ' The write counts as over when the program is idle, its write timer has stopped and no
        ' row still has an empty write column.
        Assert.True(fx.WaitFor(Function() RaldeRix.Status = RaldeRix.SystemStatus.IDLE AndAlso Not App.TerminalData.TimerWrite.Enabled AndAlso
                                          t.Select("write = ''").Length = 0, 20000))
        ' the device now holds the values; the "Ad=" rows went out as they were read
        Assert.Equal(-2, d.GetAnalog(2))
        Assert.Equal(1234, d.GetInteger(4))
        Assert.Equal(1, d.GetDigital(12))
        Assert.Equal(0, d.GetDigital(1))
        Assert.Equal(an16, d.GetAnalog(16))
        ' digital variables past the reported count are left alone
        Assert.Equal(dig13, d.GetDigital(13))
        fx.Ui(Sub() App.TerminalData.Button1.PerformClick())
        WaitRead()
        fx.Ui(Sub()
                  Assert.Equal("-2", Cell(t, "Type = 'An' AND Index = '2'", "Value"))
                  Assert.Equal("1234", Cell(t, "Type = 'Int' AND Index = '4'", "Value"))
                  Assert.Equal("Ad=" & (an16 >> 8) & ",Al=7", Cell(t, "Type = 'An' AND Index = '16'", "Value"))
              End Sub)
    End Sub

    <Fact>
    Public Sub DeviceDataWriteSendsChangedRowsAndIsReadBack()
        fx.Ui(Sub()
                  App.DataForm.DeviceAddress = 1
                  App.DataForm.MdiParent = App.MainForm
                  App.DataForm.Show()
              End Sub)
        Dim t As DataTable = fx.Ui(Function() App.DataForm.Dati.Tables("Device"))
        Assert.True(fx.WaitFor(Function() t.Rows.Count = 25))
        Dim d As Sniffer.RadioDevice = Dev()
        ' The new value for row 2 is the current byte at 0x82 plus one, wrapped at 256 (255 gives
        ' 0), so it always differs from what the device holds and the row counts as changed.
        Dim tx As Integer = (d.Memory(&H82) + 1) Mod 256
        fx.Ui(Sub()
                  Assert.Equal(CStr(d.Memory(&H80)), Cell(t, "Index = '0'", "Value"))
                  Assert.Equal(CStr(d.Memory(&H83)), Cell(t, "Description = 'Slave number'", "Value"))
                  Assert.Equal(CStr(d.Memory(&H84)), Cell(t, "Description = 'Slave S1'", "Value"))
                  Assert.Equal(CStr(d.Memory(&H8E)), Cell(t, "Description = 'Master address'", "Value"))
                  Assert.Equal(d.Memory(&H91).ToString("X2") & d.Memory(&H92).ToString("X2"), Cell(t, "Description = 'Short address na2'", "Value"))
                  ' the user edits two cells in the grid
                  Dim g As DataGridView = App.DataForm.Dati1
                  ' As the asserts after the write show, grid row 2 maps to memory 0x82, and row
                  ' 19 maps to the two bytes at 0x80+23 and 0x80+24 ("Short address na5"). The
                  ' text "abcd" is hex and is written as the bytes AB and CD.
                  g.Rows(2).Cells(2).Value = CStr(tx)
                  g.Rows(19).Cells(2).Value = "abcd"
              End Sub)
        Dim topology As Byte = d.Memory(&H80)
        ' Marks how many frames had already arrived, so only the frames sent by this write are
        ' counted.
        Dim before As Integer = fx.Link.Received.Count
        ClickConfirmed(Function() App.DataForm.Button3)
        Assert.True(fx.WaitFor(Function() RaldeRix.Status = RaldeRix.SystemStatus.IDLE AndAlso t.Select("write = ''").Length = 0 AndAlso
                                          Not App.DataForm.TimerWrite.Enabled, 20000))
        Dim writes As Integer = 0
        SyncLock fx.Link.Received
            For i As Integer = before To fx.Link.Received.Count - 1
                ' Byte 1 of each frame is the command. Command 83 is the one counted, and exactly
                ' two such frames mean only the two edited rows were sent.
                If fx.Link.Received(i)(1) = 83 Then writes += 1
            Next
        End SyncLock
        Assert.Equal(2, writes)
        Assert.Equal(tx, CInt(d.Memory(&H82)))
        Assert.Equal(&HAB, d.Memory(&H80 + 23))
        Assert.Equal(&HCD, d.Memory(&H80 + 24))
        ' The topology byte at 0x80 was not edited, so the write must leave it unchanged.
        Assert.Equal(topology, d.Memory(&H80))
        fx.Ui(Sub()
                  ' Clearing the table before Button1 means the 25-row wait proves a fresh read,
                  ' rather than finding the old rows.
                  t.Clear()
                  App.DataForm.Button1.PerformClick()
              End Sub)
        Assert.True(fx.WaitFor(Function() t.Rows.Count = 25))
        fx.Ui(Sub()
                  Assert.Equal(CStr(tx), Cell(t, "Index = '2'", "Value"))
                  ' The value comes back in upper case, though it was typed as "abcd".
                  Assert.Equal("ABCD", Cell(t, "Description = 'Short address na5'", "Value"))
              End Sub)
    End Sub
End Class
