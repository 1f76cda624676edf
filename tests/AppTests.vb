Imports Xunit

<Collection("App")>
Public Class AppTests
    <Fact>
    Public Sub StartShowsMainWindowWithCreditsAndControls()
        Using app As New RunningApp()
            For Each name In {"Onetap", "Credits :", "Sample Author \(Screenshare Team\)", "Sample Contributor", "Download", "Twitter", "Discord"}
                app.WaitWindow(name)
            Next
            Assert.False(app.App.HasExited)
        End Using
    End Sub
End Class
