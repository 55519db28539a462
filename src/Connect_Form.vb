Public Class Connect_Form

End Class
