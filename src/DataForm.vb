Public Class DataForm
    Public Sub DataInterpreter(ByVal buffer() As Byte)
    End Sub
End Class
