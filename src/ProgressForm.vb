''' <summary>
''' On load, centres this window in the main window's client area, raised 20 pixels above centre.
''' </summary>
Public Class ProgressForm

    Private Sub ProgressForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'centre in the main window
        Me.Left = CInt(MainForm.ClientRectangle.Width / 2 - Me.Width / 2)
        Me.Top = CInt(MainForm.ClientRectangle.Height / 2 - Me.Height / 2 - 20)
    End Sub
End Class
