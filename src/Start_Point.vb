Public Class Start_Point

End Class
