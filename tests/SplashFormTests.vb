''' <summary>
''' Checks that the splash dialog shows a picture and closes by itself, with ShowDialog returning
''' after 1.5 to 10 seconds.
''' </summary>
Public Class SplashFormTests

    <Fact>
    Public Sub SplashShowsLogoAndClosesByItself()
        Using splash As New SplashForm()
            Dim clock = Stopwatch.StartNew()
            splash.ShowDialog()
            Assert.InRange(clock.ElapsedMilliseconds, 1500, 10000)
            Assert.NotNull(splash.Controls.OfType(Of PictureBox)().Single().Image)
        End Using
    End Sub
End Class
