Public Class Start_Point

    ''' <summary>
    ''' Centred in the main window the way MainForm_Resize centres it.
    ''' </summary>
    Private Sub Start_Point_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = CInt(MainForm.ClientRectangle.Width / 2 - Me.Width / 2)
        Me.Top = CInt(MainForm.ClientRectangle.Height / 2 - Me.Height / 2 - 20)
    End Sub

    'The launcher stays open while a network is found, created or auto-scanned: Serial.vb closes it
    'when Network_Data opens.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Network_Finder.MdiParent = MainForm
        Network_Finder.Show()
        Network_Finder.BringToFront()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CreateNet.MdiParent = MainForm
        CreateNet.Show()
        CreateNet.BringToFront()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        AutoScan.MdiParent = MainForm
        AutoScan.Show()
        AutoScan.BringToFront()
    End Sub
End Class
