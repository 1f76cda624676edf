Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>
''' Drives the built program like a user, through RunningApp and, for downloads, a DownloadHost
''' proxy that serves files from a temporary folder. Each test starts its own app and host, waits
''' for windows by exact name and clicks them. It then checks the saved files, the request lines the
''' host printed and that the process still runs. The "App" collection stops these tests from
''' running in parallel.
''' </summary>
<Collection("App")>
Public Class AppTests
    Private Const JarPath = "files.example/d/sample/onetap.jar"

    <Fact>
    Public Sub StartShowsMainWindowWithCreditsAndControls()
        Using app As New RunningApp()
            ' Shown anchors each name as a regex between ^ and $, so parentheses must be escaped.
            For Each name In {"Onetap", "Credits :", "Sample Author \(Screenshare Team\)", "Sample Contributor", "Download", "Twitter", "Discord"}
                app.WaitWindow(name)
            Next
            Assert.False(app.App.Process.HasExited)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadSavesTheJarWhereTheUserTypesAndShowsTheMessage()
        Dim folder = Directory.CreateTempSubdirectory().FullName
        ' 4096 random bytes, so a saved file equal to them can only have come from the host.
        Dim jar(4095) As Byte
        Random.Shared.NextBytes(jar)
        Dim served = Path.Combine(folder, JarPath)
        Directory.CreateDirectory(Path.GetDirectoryName(served))
        File.WriteAllBytes(served, jar)
        Dim saved = Path.Combine(folder, "saved.jar")
        Using host As New DownloadHost(folder), app As New RunningApp(host)
            app.DownloadInto(saved)
            app.Click(app.WaitWindow("OK"))
            Assert.Equal(jar, File.ReadAllBytes(saved))
            RunningApp.WaitFor(Function() host.Printed.Contains("GET http://" & JarPath), "request for the jar")
        End Using
    End Sub

    <Fact>
    Public Sub DownloadOfAJarTheHostLacksSaysSoAndTheProgramRunsOn()
        Using host As New DownloadHost(Directory.CreateTempSubdirectory().FullName), app As New RunningApp(host)
            app.DownloadInto(Path.Combine(app.Folder, "saved.jar"))
            app.Click(app.WaitWindow("OK"))
            RunningApp.WaitFor(Function() host.Printed.Contains("GET http://" & JarPath), "request for the jar")
            ' The host's folder is empty, so it answers 404, and nothing may be written.
            Assert.Empty(Directory.GetFileSystemEntries(app.Folder))
            Assert.False(app.App.Process.HasExited)
        End Using
    End Sub

    <Fact>
    Public Sub CancelInTheSaveDialogWritesNoFileAndAsksTheHostNothing()
        Using host As New DownloadHost(Directory.CreateTempSubdirectory().FullName), app As New RunningApp(host)
            app.Click(app.WaitWindow("Download"))
            app.WaitWindow("Save As")
            app.Click(app.WaitWindow("Cancel"))
            RunningApp.WaitFor(Function() app.Shown("Save As") = "", "closed save dialog")
            ' Gives a late request or file time to appear before the checks.
            Thread.Sleep(2000)
            Assert.Empty(Directory.GetFileSystemEntries(app.Folder))
            Assert.DoesNotContain("GET", host.Printed)
            Assert.Equal("", app.Shown("OK"))
            Assert.False(app.App.Process.HasExited)
        End Using
    End Sub

    <Theory>
    <InlineData("Twitter", "https://twitter.com/SampleAuthor")>
    <InlineData("Discord", "https://discordapp.com/invite/SampleInvite")>
    Public Sub LinkOpensItsPageInTheBrowserAndTheProgramRunsOn(link As String, page As String)
        Using app As New RunningApp()
            app.Click(app.WaitWindow(link))
            ' Ending in vbLf, so a longer address with this one as prefix does not match.
            RunningApp.WaitFor(Function() app.App.Printed.Contains("opened " & page & vbLf), "browser for " & page)
            Thread.Sleep(1000)
            Assert.False(app.App.Process.HasExited)
        End Using
    End Sub
End Class
