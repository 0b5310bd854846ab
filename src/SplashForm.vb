''' <summary>
''' Shows a borderless, topmost window of fixed size with an image read from an embedded resource
''' and stretched to fit, or left empty if the resource is missing. Shown modally from startup, it
''' starts closeTimer when first shown and closes on the timer's first tick.
''' </summary>
Public Class SplashForm

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        TopMost = True
        ClientSize = New Size(900, 433)

        Dim logo As New PictureBox() With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.StretchImage}
        Dim stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("OpticsCalculator.Splash.png")
        If stream IsNot Nothing Then
            logo.Image = Image.FromStream(stream)
        End If
        Controls.Add(logo)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        closeTimer.Start()
    End Sub

    Private Sub CloseSplash(sender As Object, e As EventArgs) Handles closeTimer.Tick
        closeTimer.Stop()
        Close()
    End Sub
End Class
