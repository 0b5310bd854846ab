Partial Class SplashForm
    Inherits System.Windows.Forms.Form

    Private WithEvents closeTimer As New Timer() With {.Interval = 1800}
End Class
