Public Class CreateNet

End Class
