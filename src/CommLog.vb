Public Class CommLog
    Public Sub AddNormalString(ByVal text As String, ByVal color As Color)
    End Sub
End Class
