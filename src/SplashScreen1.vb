Public Class SplashScreen1

End Class
