Public Class ProgressForm

End Class
