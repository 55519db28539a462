' Reads a terminal's analog, integer and digital variables over the serial link into the "Device"
' table of Dati, which the Dati1 grid shows. It can also write those values back, save and load
' them as XML, and print them. Reading is a chain: Button1 primes the state, TimerRead_Tick sends
' one block request, and DataInterpreter parses the reply, sets up the next block and re-enables
' TimerRead until the sequence ends. Writing works the same way through the "write" column, with
' TimerWrite_Tick sending up to 32 pending rows of one type per tick. Names and descriptions for
' each row come from the Lingue table that is loaded when the form opens.
Imports System.Drawing.Printing

''' <summary>
''' Dati holds the rows read from the device, Lingue holds the name and description lookup, and
''' Dati1 is the grid bound to the rows that Dati1_CellPainting colours.
''' </summary>
Public Class TerminalData

    ''' <summary>
    ''' Used as the Adr of every read and write message; nothing in this class assigns it.
    ''' </summary>
    Public DeviceAddress As Integer
    ''' <summary>
    ''' Counts the replies received for the current CurrentType. It is reset to 0 whenever the type
    ''' changes, so each type's Select Case starts again at Case 1.
    ''' </summary>
    Private BlockIndex As Integer
    Private CurrentType As Char
    ''' <summary>
    ''' Device address of the next block to request. TimerWrite_Tick also reuses it for the start
    ''' address of each write.
    ''' </summary>
    Private StartBlockAddress As Integer
    ''' <summary>
    ''' Byte count asked for in each read request; Button1 sets it to 64 before the first request
    ''' goes out.
    ''' </summary>
    Private bytetoread As Integer = 60
    Private ScrollRow As Integer
    Private SelectedRow As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' ScrollRow and SelectedRow keep the scroll position and selected row so they can be restored
        ' after the table is rebuilt. SelectedRow keeps its previous value when nothing is selected.
        ScrollRow = Dati1.FirstDisplayedScrollingRowIndex
        If Dati1.SelectedRows.Count > 0 Then SelectedRow = Dati1.SelectedRows(0).Index
        ' A short first interval sends the first request almost at once; DataInterpreter later
        ' uses 500 ms between blocks.
        TimerRead.Interval = 100
        TimerRead.Enabled = True
        BlockIndex = 0
        CurrentType = "A"
        StartBlockAddress = 800
        bytetoread = 64
        ' The table is emptied before a new read so that the rebuilt rows are not appended to the
        ' old ones.
        Dati.Tables("Device").Clear()
        SourceTerminalDataForm = Me
    End Sub

    Private Sub TimerRead_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRead.Tick
        Dim data(0) As Byte
        ' One request per tick: the timer stays off until DataInterpreter re-enables it after the
        ' reply, so requests never overlap.
        Me.TimerRead.Enabled = False
        Dim RequestMsg As SerialPortManagerControl.MessageFromPC

        RequestMsg.Adr = DeviceAddress 'PannelAddress
        RequestMsg.Com = Command.COMMAND_Read_Sequential_Data '"L"c
        ' The request body is three bytes: the byte count, then the start address high byte and
        ' low byte. For example, 864 (&H0360) becomes 64, 3, 96.
        ReDim data(2)
        RequestMsg.Len = 3
        data(0) = bytetoread
        data(1) = CInt((StartBlockAddress And &HFF00&) / &H100&)
        data(2) = CInt(StartBlockAddress And &HFF&)
        RequestMsg.dataBuffer = data
        Serial.SerialManager.SendSerialMessage(RequestMsg, 5000)
        Status = SystemStatus.RICHIESTA_DATI_TERMINALE
        SecondaryStatus = SystemStatus.IDLE
    End Sub

    ''' <summary>
    ''' Handles one reply per call. Byte 0 is the byte count, bytes 1 and 2 are the start address in
    ''' big-endian order, and the data starts at byte 3. It adds rows to the table, chooses the next
    ''' block, and re-enables TimerRead, or ends the sequence.
    ''' </summary>
    Public Sub DataInterpreter(ByVal buffer() As Byte)
        Dim i As Integer
        Dim count As Integer
        ' BlockIndex is incremented before the Select, so the first reply of each type lands in
        ' Case 1.
        BlockIndex += 1
        Select Case CurrentType
            Case "A"
                Dati1.RowTemplate.DefaultCellStyle.BackColor = Color.Beige
                Select Case BlockIndex
                    'legge analog variables (num_in) [800-863]
                    Case 1
                        ' The next request is set up before the reply is checked, so a reply with
                        ' an unexpected header still advances the sequence but adds no rows.
                        StartBlockAddress = 864
                        bytetoread = 64
                        CurrentType = "A"

                        ' The reply is used only if it echoes the requested address and byte
                        ' count: 800 and 64 here.
                        If ((buffer(1) * 256 + buffer(2) = 800) And (buffer(0) = 64)) Then
                            Dim Value As Integer
                            i = 3
                            For count = 0 To 31
                                ' Each value is a big-endian 16-bit two's-complement number. For
                                ' example, bytes 255,255 give 65535, which becomes -(65536-65535)
                                ' = -1, and 128,0 give -32768.
                                Value = buffer(i) * 256 + buffer(i + 1)
                                If Value >= &H8000 Then Value = -(&H10000 - Value)
                                i += 2
                                Dim NewRow As DataRow = Dati.Tables("Device").NewRow
                                NewRow("Index") = count + 1
                                NewRow("Type") = "An"
                                NewRow("Value") = Value
                                ' Name and description are looked up in Lingue by type and index;
                                ' a row with no match gets "--".
                                Dim rows() As DataRow = Lingue.Tables("Device").Select("Type = 'An' AND Index = '" & (count + 1) & "'")
                                If rows.Length > 0 Then
                                    NewRow("paramName") = rows(0).Item("paramName")
                                    NewRow("paramDescription") = rows(0).Item("paramDescription")
                                Else
                                    NewRow("paramName") = "--"
                                    NewRow("paramDescription") = "--"
                                End If
                                ' Only indexes up to SnifferData.TerminalAnalogVariables are
                                ' added. With a limit of 20, indexes 21 to 32 are parsed but
                                ' dropped.
                                If count + 1 <= SnifferData.TerminalAnalogVariables Then

                                    ' Indexes 16 to 26 are shown as "Ad=<high byte>,Al=<low byte>"
                                    ' instead of a number. For example, 773 (&H0305) gives
                                    ' "Ad=3,Al=5". TimerWrite_Tick sends such a value back as
                                    ' its two bytes.
                                    If count + 1 >= 16 And count <= 25 Then

                                        Dim Address As Integer = (Value And &HFF00) / &H100
                                        Dim Al As Integer = Value And &HFF

                                        NewRow("Value") = "Ad=" & Address & ",Al=" & Al

                                    End If
                                    Dati.Tables("Device").Rows.Add(NewRow)
                                End If
                            Next
                        End If
                        ' Progress moves by 20 for each of the five data blocks: 20, 40, 60, 80
                        ' and 100.
                        Progress.Value = 20
                        'legge analog variables (num_in)  [864-927]					
                    Case 2
                        ' This second analog block finishes the analog group. The type switches to
                        ' "I" and BlockIndex goes back to 0, so the next reply is parsed as the
                        ' first integer block.
                        StartBlockAddress = 928
                        bytetoread = 64
                        CurrentType = "I"
                        BlockIndex = 0
                        If ((buffer(1) * 256 + buffer(2) = 864) And (buffer(0) = 64)) Then
                            Dim Value As Integer
                            i = 3
                            For count = 0 To 31
                                Value = buffer(i) * 256 + buffer(i + 1)
                                If Value >= &H8000 Then Value = -(&H10000 - Value)
                                i += 2
                                Dim NewRow As DataRow = Dati.Tables("Device").NewRow
                                ' The second block continues the numbering: its 32 values become
                                ' indexes 33 to 64.
                                NewRow("Index") = count + 33
                                NewRow("Type") = "An"
                                NewRow("Value") = Value
                                Dim rows() As DataRow = Lingue.Tables("Device").Select("Type = 'An' AND Index = '" & (count + 33) & "'")
                                If rows.Length > 0 Then
                                    NewRow("paramName") = rows(0).Item("paramName")
                                    NewRow("paramDescription") = rows(0).Item("paramDescription")
                                Else
                                    NewRow("paramName") = "--"
                                    NewRow("paramDescription") = "--"
                                End If
                                ' With a limit of 40, only indexes 33 to 40 of this block are
                                ' added.
                                If count + 33 <= SnifferData.TerminalAnalogVariables Then Dati.Tables("Device").Rows.Add(NewRow)
                            Next
                        End If
                        Progress.Value = 40
                End Select
                ' The wait between blocks becomes 500 ms; the tick then sends the request prepared
                ' above.
                Me.TimerRead.Enabled = True
                Me.TimerRead.Interval = 500
            ' The integer group uses the same layout and decoding as the analog one, with requests
            ' at 928 and 992 and type "Int".
            Case "I"
                Dati1.RowTemplate.DefaultCellStyle.BackColor = Color.Gainsboro
                Select Case BlockIndex
                    Case 1
                        StartBlockAddress = 992
                        bytetoread = 64
                        CurrentType = "I"
                        If ((buffer(1) * 256 + buffer(2) = 928) And (buffer(0) = 64)) Then
                            Dim Value As Integer
                            i = 3
                            For count = 0 To 31
                                Value = buffer(i) * 256 + buffer(i + 1)
                                If Value >= &H8000 Then Value = -(&H10000 - Value)
                                i += 2
                                Dim NewRow As DataRow = Dati.Tables("Device").NewRow
                                NewRow("Index") = count + 1
                                NewRow("Type") = "Int"
                                NewRow("Value") = Value
                                Dim rows() As DataRow = Lingue.Tables("Device").Select("Type = 'Int' AND Index = '" & (count + 1) & "'")
                                If rows.Length > 0 Then
                                    NewRow("paramName") = rows(0).Item("paramName")
                                    NewRow("paramDescription") = rows(0).Item("paramDescription")
                                Else
                                    NewRow("paramName") = "--"
                                    NewRow("paramDescription") = "--"
                                End If
                                ' Rows are kept only up to SnifferData.TerminalIntegerVariables.
                                If count + 1 <= SnifferData.TerminalIntegerVariables Then Dati.Tables("Device").Rows.Add(NewRow)
                            Next
                        End If
                        Progress.Value = 60
                    Case 2
                        StartBlockAddress = 1056
                        bytetoread = 64
                        ' After the second integer block the sequence moves to the digital group
                        ' at 1056.
                        CurrentType = "D"
                        BlockIndex = 0
                        If ((buffer(1) * 256 + buffer(2) = 992) And (buffer(0) = 64)) Then
                            Dim Value As Integer
                            i = 3
                            For count = 0 To 31
                                Value = buffer(i) * 256 + buffer(i + 1)
                                If Value >= &H8000 Then Value = -(&H10000 - Value)
                                i += 2
                                Dim NewRow As DataRow = Dati.Tables("Device").NewRow
                                NewRow("Index") = count + 33
                                NewRow("Type") = "Int"
                                NewRow("Value") = Value
                                Dim rows() As DataRow = Lingue.Tables("Device").Select("Type = 'Int' AND Index = '" & (count + 33) & "'")
                                If rows.Length > 0 Then
                                    NewRow("paramName") = rows(0).Item("paramName")
                                    NewRow("paramDescription") = rows(0).Item("paramDescription")
                                Else
                                    NewRow("paramName") = "--"
                                    NewRow("paramDescription") = "--"
                                End If
                                If count + 33 <= SnifferData.TerminalIntegerVariables Then Dati.Tables("Device").Rows.Add(NewRow)
                            Next
                        End If
                        Progress.Value = 80
                End Select
                Me.TimerRead.Enabled = True
                Me.TimerRead.Interval = 500
            ' The digital group has one reply of 64 single bytes, not 16-bit values.
            Case "D"
                Dati1.RowTemplate.DefaultCellStyle.BackColor = Color.Cornsilk
                Select Case BlockIndex
                    Case 1
                        ' One more request is sent after the digital block. Its reply raises
                        ' BlockIndex to 2 and falls into Case Else, which ends the read.
                        StartBlockAddress = 30
                        bytetoread = 64
                        If ((buffer(1) * 256 + buffer(2) = 1056) And (buffer(0) = 64)) Then
                            i = 3
                            ' Each digital value is one unsigned byte, so the 64 bytes give
                            ' indexes 1 to 64 with values 0 to 255.
                            For count = 0 To 63
                                Dim Value As Integer = buffer(i)
                                i += 1
                                Dim NewRow As DataRow = Dati.Tables("Device").NewRow
                                NewRow("Index") = count + 1
                                NewRow("Type") = "Dig"
                                NewRow("Value") = Value
                                Dim rows() As DataRow = Lingue.Tables("Device").Select("Type = 'Dig' AND Index = '" & (count + 1) & "'")
                                If rows.Length > 0 Then
                                    NewRow("paramName") = rows(0).Item("paramName")
                                    NewRow("paramDescription") = rows(0).Item("paramDescription")
                                Else
                                    NewRow("paramName") = "--"
                                    NewRow("paramDescription") = "--"
                                End If
                                ' Rows are kept only up to SnifferData.TerminalDigitalVariables.
                                If count + 1 <= SnifferData.TerminalDigitalVariables Then Dati.Tables("Device").Rows.Add(NewRow)
                            Next
                        End If
                        Progress.Value = 100
                        Me.TimerRead.Enabled = True
                        Me.TimerRead.Interval = 500
                        Exit Select
                    Case Else
                        ' End of the read: the timer stays off, the progress bar resets, and the
                        ' view saved by Button1 is restored.
                        Me.TimerRead.Enabled = False
                        Progress.Value = 0
                        ' ScrollRow is -1 when the grid showed no rows at the click, and then nothing is
                        ' restored. A row the new table no longer has is not restored either.
                        If ScrollRow >= 0 Then
                            If ScrollRow < Dati1.RowCount Then Dati1.FirstDisplayedScrollingRowIndex = ScrollRow
                            If SelectedRow < Dati1.RowCount Then Dati1.Rows(SelectedRow).Selected = True
                        End If
                End Select
        End Select
    End Sub

    Private Sub UpdateRange(ByVal Integer_Number As Integer, ByVal Analog_Number As Integer, ByVal Digital_Number As Short)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Colours each grid row by the Type of the table row at the same position: "Int", "An" or
    ''' "Dig". The checks skip an empty table and header cells, whose RowIndex is -1.
    ''' </summary>
    Private Sub Dati1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Dati1.CellPainting
        If Dati.Tables("Device").Rows.Count = 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        If Dati.Tables("Device").Rows(e.RowIndex).Item("Type") = "Int" Then Dati1.Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Salmon
        If Dati.Tables("Device").Rows(e.RowIndex).Item("Type") = "An" Then Dati1.Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Gainsboro
        If Dati.Tables("Device").Rows(e.RowIndex).Item("Type") = "Dig" Then Dati1.Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.SteelBlue
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Nothing is written unless the user answers Yes.
        If MsgBox("Confirm write data?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Warning") <> MsgBoxResult.Yes Then Exit Sub
        ' An empty "write" value marks a row as pending; TimerWrite_Tick sets it to "*" once the
        ' row is sent.
        For i = 0 To Dati.Tables("Device").Rows.Count - 1
            Dati.Tables("Device").Rows(i).Item("write") = ""
        Next
        TimerWrite.Interval = 100
        TimerWrite.Enabled = True
        SourceTerminalForm = Me
    End Sub

    ''' <summary>
    ''' Sends one write message per tick, taking analog rows first, then integer rows, then digital
    ''' rows. Each message covers up to 32 pending rows of one type. When no rows are pending, it
    ''' returns the status to IDLE and stops.
    ''' </summary>
    Private Sub TimerWrite_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWrite.Tick
        Dim index As Integer
        Dim Bytetowrite As Integer
        Dim Value(0) As Byte
        Dim Msg As SerialPortManagerControl.MessageFromPC
        Dim loop1 As Integer

        Dim PendingRows() As DataRow = Dati.Tables("Device").Select("write=''")
        ' Progress is the share of rows already sent. With 80 rows and 48 pending it shows 100 -
        ' 4800/80 = 40.
        If PendingRows.Length > 0 Then Progress.Value = 100 - ((PendingRows.Length * 100) / Dati.Tables("Device").Rows.Count)

        ' scrive devices analogiche (32 numeri analogici per ogni blocco)
        PendingRows = Dati.Tables("Device").Select("write = '' AND Type = 'An'")
        Dim count As Integer = PendingRows.Length
        ' A message carries at most 32 values; the remaining rows stay pending for a later tick.
        If count >= 32 Then count = 32
        If count > 0 Then
            Bytetowrite = count * 2
            ' This is the inverse of the read mapping. Index 1 gives 1*2+798 = 800 and index 33
            ' gives 864. The values that follow go to consecutive addresses after the first row's.
            StartBlockAddress = PendingRows(0).Item("Index") * 2 + 798

            ' The upper bound is 2+Bytetowrite, so the array holds 3+Bytetowrite bytes, matching
            ' Len. With 32 analog rows that is 64 data bytes and 67 in total.
            ReDim Value(2 + Bytetowrite - 1 + 1)
            Value(0) = Bytetowrite
            Value(1) = CInt((StartBlockAddress And &HFF00&) / &H100&)
            Value(2) = CInt(StartBlockAddress And &HFF&)
            index = 3
            For loop1 = 0 To count - 1
                Dim tmp$ = PendingRows(loop1).Item("Value")
                ' InStr returns a position, and any nonzero position counts as True, so every
                ' value containing "Ad=" takes this branch.
                If InStr(tmp, "Ad=") Then
                    ' "Ad=3,Al=5" goes back as the bytes 3 and 5 it was read from.
                    Dim AdAl() As String = Split(Mid(tmp, 4), ",Al=")
                    Value(index) = AdAl(0)
                    Value(index + 1) = AdAl(1)
                Else
                    ' A number is split into its high and low bytes. For example, 773 gives 3 and
                    ' 5, and -1 (&HFFFF after the mask) gives 255 and 255.
                    Value(index) = (PendingRows(loop1).Item("Value") And &HFF00&) / &H100&
                    Value(index + 1) = PendingRows(loop1).Item("Value") And &HFF&
                End If
                ' The row is marked sent before the message goes out, so the next tick moves on to
                ' the following rows.
                PendingRows(loop1).Item("write") = "*"
                index += 2
            Next
            Msg.Com = Command.COMMAND_Write_Sequential_Data '"S"c
            Msg.Adr = DeviceAddress
            Msg.dataBuffer = Value
            Msg.Len = 3 + Bytetowrite
            ' The timer is stopped before sending; the next block waits until TimerWrite is
            ' enabled again.
            Me.TimerWrite.Enabled = False
            Serial.SerialManager.SendSerialMessage(Msg, 5000)
            Status = SystemStatus.SCRITTURA_DATI_TERMINALE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If

        ' scrive devices integer (32 numeri interi per ogni blocco)

        PendingRows = Dati.Tables("Device").Select("write = '' AND Type = 'Int'")
        count = PendingRows.Length
        If count >= 32 Then count = 32
        If count > 0 Then
            Bytetowrite = count * 2
            ' Integer indexes map to addresses from 928: index 1 gives 928 and index 33 gives 992.
            StartBlockAddress = PendingRows(0).Item("Index") * 2 + 926
            ReDim Value(2 + Bytetowrite - 1 + 1)
            Value(0) = Bytetowrite
            Value(1) = CInt((StartBlockAddress And &HFF00&) / &H100&)
            Value(2) = CInt(StartBlockAddress And &HFF&)
            index = 3
            For loop1 = 0 To count - 1
                Value(index) = (PendingRows(loop1).Item("Value") And &HFF00&) / &H100&
                Value(index + 1) = PendingRows(loop1).Item("Value") And &HFF&
                PendingRows(loop1).Item("write") = "*"
                index += 2
            Next
            Msg.Com = Command.COMMAND_Write_Sequential_Data '"S"c
            Msg.Adr = DeviceAddress
            Msg.dataBuffer = Value
            Msg.Len = 3 + Bytetowrite
            Me.TimerWrite.Enabled = False
            Serial.SerialManager.SendSerialMessage(Msg, 5000)
            Status = SystemStatus.SCRITTURA_DATI_TERMINALE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If

        ' scrive devices digitali  (32 numeri digitali per ogni blocco)
        PendingRows = Dati.Tables("Device").Select("write = '' AND Type = 'Dig'")
        count = PendingRows.Length
        If count >= 32 Then count = 32
        If count > 0 Then
            ' Digital values take one byte each, so Bytetowrite equals the row count.
            Bytetowrite = count
            ' Digital index 1 maps to 1056 and index 64 to 1119, one address per index.
            StartBlockAddress = PendingRows(0).Item("Index") + 1056 - 1
            ReDim Value(2 + Bytetowrite - 1 + 1)
            Value(0) = Bytetowrite
            Value(1) = CInt((StartBlockAddress And &HFF00&) / &H100&)
            Value(2) = CInt(StartBlockAddress And &HFF&)
            index = 3
            For loop1 = 0 To count - 1
                Value(index) = PendingRows(loop1).Item("Value")
                PendingRows(loop1).Item("write") = "*"
                index += 1
            Next
            Msg.Com = Command.COMMAND_Write_Sequential_Data '"S"c
            Msg.Adr = DeviceAddress
            Msg.dataBuffer = Value
            Msg.Len = 3 + Bytetowrite
            Me.TimerWrite.Enabled = False
            Serial.SerialManager.SendSerialMessage(Msg, 5000)
            Status = SystemStatus.SCRITTURA_DATI_TERMINALE
            SecondaryStatus = SystemStatus.IDLE
            Exit Sub
        End If

        ' No rows are left pending, so the write sequence ends here.
        Status = SystemStatus.IDLE
        SecondaryStatus = SystemStatus.IDLE
        TimerWrite.Enabled = False
        Progress.Value = 0
    End Sub

    ''' <summary>
    ''' Saves the Device table as XML in the chosen file; Button4 can read it back.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim listdialog As New SaveFileDialog
        listdialog.AddExtension = True
        listdialog.Title = "Save data file"
        listdialog.Filter = "Terminal Data files (*.tda)|*.tda|All files (*.*)|*.*"
        Dim r As DialogResult = listdialog.ShowDialog()
        If r = DialogResult.OK Then
            Dati.Tables("Device").WriteXml(listdialog.FileName)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim listdialog As New OpenFileDialog
        Dim r As DialogResult
        listdialog.Title = "Load data File"
        listdialog.Filter = "Data files (*.tda)|*.tda|All files (*.*)|*.*"
        listdialog.FilterIndex = 0
        r = listdialog.ShowDialog
        If r = DialogResult.OK Then
            ' The table is cleared first, so the loaded rows replace the current ones instead of
            ' being added to them.
            Dati.Tables("Device").Clear()
            Dati.Tables("Device").ReadXml(listdialog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Loads the name and description lookup that DataInterpreter searches, from param_terminal.lng
    ''' in the application folder.
    ''' </summary>
    Private Sub TerminalData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim file As String
        file = My.Application.Info.DirectoryPath & "\param_terminal.lng"
        Lingue.Tables("Device").Clear()
        Lingue.Tables("Device").ReadXml(file)
    End Sub

    ''' <summary>
    ''' Runs once, because it disables itself, and then starts the same read as a click on Button1.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Button1.PerformClick()

    End Sub

    Private WithEvents Printer As PrintDocument
    Private PrinterPreview As PrintPreviewDialog
    ''' <summary>
    ''' Index of the next table row to print; it carries over between PrintPage calls of one print
    ''' job.
    ''' </summary>
    Dim LastRowPrinted As Integer

    ''' <summary>
    ''' Height in pixels of one printed line.
    ''' </summary>
    Const Line As Integer = 15
    Dim page As Integer

    ''' <summary>
    ''' Each click builds a new document and preview and starts from page 0.
    ''' PrinterPreview.ShowDialog calls Printer_PrintPage for each page.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        page = 0
        Printer = New PrintDocument
        PrinterPreview = New PrintPreviewDialog
        PrinterPreview.Document = Printer

        AddHandler Printer.PrintPage, AddressOf Printer_PrintPage
        Try
            PrinterPreview.ShowDialog()
        Catch ex As Exception
            MsgBox("No printer available", MsgBoxStyle.Information, "Print error")
        End Try

    End Sub

    ''' <summary>
    ''' Draws one page holding the header plus up to 65 rows from LastRowPrinted on. It sets
    ''' HasMorePages when rows remain, and resets the counters after the last page.
    ''' </summary>
    Private Sub Printer_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim fontheader1 As New Font("Arial", 10, FontStyle.Bold)
        Dim FontStandard As New Font("Courier New", 8, FontStyle.Regular)
        Dim FontBold As New Font("Courier New", 8, FontStyle.Bold)

        Dim startX As Short = 40
        Dim StartY As Short = 70

        g.DrawString(Now.Date, fontheader1, Brushes.Black, startX, StartY)
        Dim i, count As Integer
        g.DrawString("RaldeRix - " & Me.Text, fontheader1, Brushes.Black, startX, StartY + Line)
        ' The page total is rows / 65 rounded up, with at least 1. For example, 80 rows give
        ' Ceiling(1.23) = 2, and an empty table gives 1.
        g.DrawString("Page " & page + 1 & " of " & Math.Max(1, Math.Ceiling(Dati.Tables("Device").Rows.Count / 65)), fontheader1, Brushes.BlueViolet, startX + 400, StartY + Line)

        g.DrawString("Parameter Name", FontBold, Brushes.Blue, startX, StartY + Line * 4)
        g.DrawString("Type", FontBold, Brushes.Blue, startX + 200, StartY + Line * 4)
        g.DrawString("Index", FontBold, Brushes.Blue, startX + 250, StartY + Line * 4)
        g.DrawString("Parameter Description", FontBold, Brushes.Blue, startX + 300, StartY + Line * 4)
        g.DrawString("Value", FontBold, Brushes.Blue, startX + 700, StartY + Line * 4)
        g.DrawLine(Pens.LightGray, startX, StartY + Line * 5, 800, StartY + Line * 5)

        startX = 40
        ' Rows start at y = 150 and are 15 pixels apart, so row 64 of a page sits at 150 + 64*15 =
        ' 1110.
        StartY = 150
        For i = LastRowPrinted To Dati.Tables("Device").Rows.Count - 1
            g.DrawLine(Pens.LightGray, startX, StartY + Line * count + Line, 800, StartY + Line * count + Line)
            g.DrawString(Dati.Tables("Device").Rows(i).Item("paramName"), FontStandard, Brushes.Black, startX, StartY + Line * count)
            g.DrawString(Dati.Tables("Device").Rows(i).Item("Type"), FontStandard, Brushes.Black, startX + 200, StartY + Line * count)
            g.DrawString(Dati.Tables("Device").Rows(i).Item("Index"), FontStandard, Brushes.Black, startX + 250, StartY + Line * count)
            g.DrawString(Dati.Tables("Device").Rows(i).Item("paramDescription"), FontStandard, Brushes.Black, startX + 300, StartY + Line * count)
            g.DrawString(Dati.Tables("Device").Rows(i).Item("Value"), FontStandard, Brushes.Black, startX + 700, StartY + Line * count)
            count += 1
            ' After 65 rows the page is full: LastRowPrinted moves past them and the next call
            ' continues from there. With 80 rows the second page prints rows 65 to 79.
            If count >= 65 Then
                e.HasMorePages = True
                LastRowPrinted += count
                count = 0
                page = page + 1
                Exit Sub
            End If
        Next
        e.HasMorePages = False
        ' The counters are reset so that the next preview or print starts again from the first row
        ' and page 1.
        LastRowPrinted = 0
        page = 0
    End Sub
End Class
