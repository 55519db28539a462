' Reads one block of router diagnostics over the serial link, shows it as rows of a grid and can
' print those rows. Button1_Click saves the grid's scroll position and selection, clears the
' Device table, sends a read request whose payload starts with &H34, 0, 0 and sets
' Public_Data.Status. DataInterpreter takes a reply buffer, accepts it only if it starts with the
' same three bytes, decodes fixed byte offsets into 30 rows and restores the saved scroll position
' and selection. Load shows a wait cursor, and Timer1_Tick restores it and starts the first read.
' Button3_Click opens a print preview that Printer_PrintPage draws from the same table.
Imports System.ComponentModel
Imports System.Drawing.Printing

Public Class InfoRouterForm

    Public DeviceAddress As Integer ' Address of the device ( 255 for EASY )
    Private BlockIndex As Integer
    ' byte read for each request
    Private bytetoread As Integer = &H3C
    Private CurrentType As Char 'T=T01/T02 , E=Easy
    Private StartBlockAddress As Integer ' Address to read the block of data
    ''' <summary>
    ''' First displayed grid row, saved before each read and restored by DataInterpreter; the grid
    ''' reports -1 when no row is displayed.
    ''' </summary>
    Private ScrollRow As Integer
    ''' <summary>
    ''' Keeps its earlier value, starting at 0, when no row is selected at the next click, so that
    ''' row is selected again after the refill.
    ''' </summary>
    Private SelectedRow As Integer


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Sized here for one element, then resized to three before use.
        Dim messaggio(0) As Byte
        Dim Inviomessaggio As SerialPortManagerControl.MessageFromPC
        ' memorizza la colonna di scroll del datagrid
        ScrollRow = DataGridView1.FirstDisplayedScrollingRowIndex
        ' se c'è una riga selezionata memorizzane la posizione
        If DataGridView1.SelectedRows.Count > 0 Then
            SelectedRow = DataGridView1.SelectedRows(0).Index
        End If

        ' The table is cleared before the request is sent, so the reply's rows replace the old
        ' ones instead of being appended to them.
        Dati.Tables("Device").Clear()

        Inviomessaggio.Adr = DeviceAddress
        Inviomessaggio.Com = Command.COMMAND_Read_Sequential_Data
        ' DataInterpreter ignores any reply that does not begin with these same three bytes, &H34,
        ' 0, 0.
        ReDim messaggio(2)
        Inviomessaggio.Len = 3
        messaggio(0) = &H34
        messaggio(1) = 0
        messaggio(2) = 0
        Inviomessaggio.dataBuffer = messaggio
        Serial.SerialManager.SendSerialMessage(Inviomessaggio, 5000)

        ' The status is set after the send.
        Public_Data.Status = SystemStatus.RICHIESTA_INFO_ROUTER
        Public_Data.SecondaryStatus = SystemStatus.IDLE
    End Sub

    ''' <summary>
    ''' Pads Hex output to two uppercase digits, for example 10 gives "A", which becomes "0A", so
    ''' multi-byte values join with fixed width.
    ''' </summary>
    Private Function StrHex(ByVal val As Byte) As String
        Dim Str As String
        Str = Hex(val)
        Do While (Str.Length < 2)
            Str = "0" & Str
        Loop
        Return Str
    End Function


    ''' <summary>
    ''' Reads offsets 0 to 53, so it needs at least 54 bytes; even a rejected reply must have 3
    ''' bytes for the header test, because Or evaluates all three comparisons.
    ''' </summary>
    Public Sub DataInterpreter(ByVal buffer() As Byte)

        If buffer(0) <> &H34 Or buffer(1) <> 0 Or buffer(2) <> 0 Then
            Exit Sub
        End If

        Dim riga As DataRow


        ' Rows are added in buffer order. For the earlier rows, Index equals the buffer offset
        ' minus 3, for example Index 10 is read from buffer(13).
        riga = Dati.Tables("Device").NewRow
        riga("Index") = 0
        riga("Description") = "Device Type"
        riga("Value") = buffer(3)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 1
        riga("Description") = "Pribero Address"
        riga("Value") = buffer(4)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 2
        riga("Description") = "EUI64"
        ' Bytes 5 to 12 are printed in reverse, so buffer(12) comes first: buffer(12)=&HAB and
        ' buffer(5)=&H01 give "AB" followed by six more pairs and then "01".
        riga("Value") = StrHex(buffer(12)) & StrHex(buffer(11)) & StrHex(buffer(10)) & StrHex(buffer(9)) & StrHex(buffer(8)) & StrHex(buffer(7)) & StrHex(buffer(6)) & StrHex(buffer(5))
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 10
        riga("Description") = "Firmware version"
        ' Each byte is written as a decimal number, so 1, 2 and 10 give "1.2.10".
        riga("Value") = buffer(13) & "." & buffer(14) & "." & buffer(15)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 13
        riga("Description") = "Reset type"
        riga("Value") = buffer(16)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 14
        riga("Description") = "Reset counter"
        ' A 16-bit value, high byte first: 1 and 2 give 1*256+2 = 258.
        riga("Value") = buffer(17) * 256 + buffer(18)
        Dati.Tables("Device").Rows.Add(riga)

        ' A 32-bit value, high byte first, computed as Double so values above the Integer range do
        ' not overflow: 0, 1, 0, 0 give 65536.
        Dim secondsFromReset As Double = buffer(19) * 16777216.0 + buffer(20) * 65536.0 + buffer(21) * 256.0 + buffer(22)
        riga = Dati.Tables("Device").NewRow
        riga("Index") = 16
        riga("Description") = "Second from reset"
        riga("Value") = secondsFromReset
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 20
        riga("Description") = "Router ShortID"
        ' The high byte comes first in the hex text: &H1A and &H2B give "1A2B".
        riga("Value") = StrHex(buffer(23)) & StrHex(buffer(24))
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 22
        riga("Description") = "ShortID changes counter"
        riga("Value") = buffer(25) * 256 + buffer(26)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 24
        riga("Description") = "Network channel"
        riga("Value") = buffer(27)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 25
        riga("Description") = "Network PanID"
        ' Same layout as the ShortID, high byte first, four hex digits.
        riga("Value") = StrHex(buffer(28)) & StrHex(buffer(29))
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 27
        riga("Description") = "Radio Power"
        riga("Value") = buffer(30)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 28
        riga("Description") = "Network status"
        riga("Value") = buffer(31)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 29
        riga("Description") = "Connected child"
        riga("Value") = buffer(32)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 30
        riga("Description") = "FanCoil Comunication status"
        riga("Value") = buffer(33)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 31
        riga("Description") = "FanCoil data validity"
        riga("Value") = buffer(34)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 32
        riga("Description") = "FanCoil model"
        riga("Value") = buffer(35)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 33
        riga("Description") = "FanCoil Firmware"
        riga("Value") = buffer(36)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 34
        riga("Description") = "FanCoil serial error"
        riga("Value") = buffer(37) * 256 + buffer(38)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 36
        riga("Description") = "Terminal: Logic address"
        riga("Value") = buffer(39)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 40
        riga("Description") = "Terminal: Firmware version"
        riga("Value") = buffer(40) & "." & buffer(41) & "." & buffer(42)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 43
        riga("Description") = "Terminal: Device ID"
        riga("Value") = buffer(43)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 44
        riga("Description") = "Terminal: Device BIOS"
        riga("Value") = buffer(44)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 45
        riga("Description") = "Terminal: UpDate Status"
        riga("Value") = buffer(45)
        Dati.Tables("Device").Rows.Add(riga)

        ' Index values 37 to 39 follow 45 here because rows keep buffer order, not Index order.
        riga = Dati.Tables("Device").NewRow
        riga("Index") = 37
        riga("Description") = "Terminal: Integer variables"
        riga("Value") = buffer(46)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 38
        riga("Description") = "Terminal: Analog variables"
        riga("Value") = buffer(47)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 39
        riga("Description") = "Terminal: Digital variables"
        riga("Value") = buffer(48)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 46
        riga("Description") = "Terminal: Sec. ultima comunicazione"
        ' Same 16-bit, high-byte-first form as the reset counter.
        riga("Value") = buffer(49) * 256 + buffer(50)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 48
        riga("Description") = "Terminal: Numero comunicazioni"
        riga("Value") = buffer(51) * 256 + buffer(52)
        Dati.Tables("Device").Rows.Add(riga)

        riga = Dati.Tables("Device").NewRow
        riga("Index") = 50
        riga("Description") = "Numero Packet Buffer disponibili"
        riga("Value") = buffer(53)
        Dati.Tables("Device").Rows.Add(riga)

        ' ScrollRow is -1 when no row was displayed before the read, for example on the first read, so
        ' the saved scroll and selection are restored only after a previous table was shown.
        If ScrollRow >= 0 Then
            ' Each refill adds the same 30 rows, so a row index that was valid before the read is
            ' valid again.
            DataGridView1.FirstDisplayedScrollingRowIndex = ScrollRow
            DataGridView1.Rows(SelectedRow).Selected = True
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Disables itself, so it acts once: it restores the cursor set in Load and starts the first
    ''' read through Button1's handler.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.Cursor = Cursors.Arrow
        Button1.PerformClick()

    End Sub

    ''' <summary>
    ''' The wait cursor stays until Timer1_Tick sets the arrow again.
    ''' </summary>
    Private Sub InfoRouterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor

    End Sub

    Private WithEvents Printer As PrintDocument
    Private PrinterPreview As PrintPreviewDialog

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' A new document and preview are built on each click. The page handler is attached with
        ' AddHandler, because Printer_PrintPage has no Handles clause.
        Printer = New PrintDocument()
        PrinterPreview = New PrintPreviewDialog()
        PrinterPreview.Document = Printer ''collega
        AddHandler Printer.PrintPage, AddressOf Printer_PrintPage ''handle al refresh
        Try
            ' ShowDialog blocks until the preview closes, and the preview calls Printer_PrintPage
            ' to render. An exception raised here, for example when there is no printer, is shown
            ' in a message box.
            PrinterPreview.ShowDialog()

        Catch ex As Exception
            MsgBox("No printer available", _
             MsgBoxStyle.Information, "Print error")
        End Try
        ' The closed preview and its document are released, not left for each click.
        PrinterPreview.Dispose()
        Printer.Dispose()

    End Sub

    Private Sub Printer_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Questa procedura genera la pagina indicando i dati 
        ''- Graphics è una libreria un po complessa ma che facilita il disegno - 
        Dim g As Graphics = e.Graphics
        Dim row As Integer
        Dim f1, f2 As Font
        ' f1 is used for the date and title, f3 for the column headings and f2 for the data rows.
        f1 = New Font("Arial", 10, FontStyle.Bold)
        f2 = New Font("Courier New", 8, FontStyle.Regular)
        Dim f3 As Font = New Font("Courier New", 8, FontStyle.Bold)

        ' Columns are at x = 40, 110 and 420, which match the row text below.
        Dim sx As Short = 40
        Dim sy As Short = 70

        ' Now.Date has no time part, so CStr shows only the date, in the current culture's format.
        g.DrawString(CStr(Now.Date), f1, Brushes.Black, sx, sy)
        g.DrawString("RaldeRix - " & Me.Text, f1, Brushes.Black, sx, sy + 15)

        g.DrawString("Index", f3, Brushes.Blue, sx, sy + 60)
        g.DrawString("Description", f3, Brushes.Blue, sx + 70, sy + 60)
        g.DrawString("Value", f3, Brushes.Blue, sx + 380, sy + 60)


        ' Resets the position after the header; the column titles sit at y = 130, and rows start
        ' 20 below them.
        sx = 40
        sy = 150
        ' Rows start at y = 150 and sy advances 15 per row: 150, 165, 180. Each separator line is
        ' 15 below its text and ends at x = 540.
        ' HasMorePages is never set, so everything is drawn on one page.
        For row = 0 To Dati.Tables("Device").Rows.Count - 1
            g.DrawLine(Pens.LightGray, sx, sy + 15, 540, sy + 15)
            ' Every column goes through CStr, so numbers and text print the same way.
            g.DrawString(CStr(Dati.Tables("Device").Rows(row)("Index")), f2, Brushes.Black, sx, sy)
            g.DrawString(CStr(Dati.Tables("Device").Rows(row)("Description")), f2, Brushes.Black, sx + 70, sy)
            g.DrawString(CStr(Dati.Tables("Device").Rows(row)("Value")), f2, Brushes.Black, sx + 380, sy)
            sy = sy + 15
        Next

    End Sub
End Class
