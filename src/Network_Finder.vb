Public Class Network_Finder

End Class
