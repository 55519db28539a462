Public Class NewDevice
    Public serviceChannel As Integer
    Public servicePanID As Integer
    Public Sub StartSearch()
    End Sub
End Class
