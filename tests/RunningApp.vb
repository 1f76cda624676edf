Imports System.IO
Imports System.Text
Imports System.Threading
Imports Xunit

<CollectionDefinition("App", DisableParallelization:=True)>
Public Class AppCollection
End Class

' Runs the built App.exe under mono on an Xvfb display of its own and drives it with xdotool, as a user would.
Public Class RunningApp
    Implements IDisposable

    Public Shared ReadOnly Root As String = FindRoot(AppContext.BaseDirectory)
    Private Shared displayNumber As Integer = 150
    Private ReadOnly display As String
    Private ReadOnly xvfb As Process
    Public ReadOnly App As Process
    Private ReadOnly output As New StringBuilder

    Public Sub New()
        display = ":" & Interlocked.Increment(displayNumber)
        xvfb = Process.Start("Xvfb", display & " -screen 0 1024x768x24")
        WaitFor(Function() File.Exists("/tmp/.X11-unix/X" & display.Substring(1)), "display " & display)
        Dim start As New ProcessStartInfo("mono", Path.Combine(Root, "src/bin/Debug/net48/App.exe")) With {
            .RedirectStandardOutput = True}
        start.Environment("DISPLAY") = display
        App = Process.Start(start)
        AddHandler App.OutputDataReceived, Sub(s, e)
                                               SyncLock output
                                                   output.AppendLine(e.Data)
                                               End SyncLock
                                           End Sub
        App.BeginOutputReadLine()
    End Sub

    Public ReadOnly Property Printed As String
        Get
            SyncLock output
                Return output.ToString()
            End SyncLock
        End Get
    End Property

    ' Runs xdotool on this display and returns what it printed.
    Public Function Xdotool(ParamArray args As String()) As String
        Dim start As New ProcessStartInfo("xdotool") With {.RedirectStandardOutput = True, .RedirectStandardError = True}
        For Each arg In args
            start.ArgumentList.Add(arg)
        Next
        start.Environment("DISPLAY") = display
        Using tool = Process.Start(start)
            Dim text = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return text.Trim()
        End Using
    End Function

    ' The id of the first window whose whole name matches the pattern, once it is shown.
    Public Function WaitWindow(pattern As String) As String
        Dim id As String = Nothing
        WaitFor(Function()
                    id = Xdotool("search", "--onlyvisible", "--name", "^" & pattern & "$").Split(ChrW(10))(0)
                    Return id <> ""
                End Function, "window " & pattern)
        Return id
    End Function

    Public Sub Click(window As String)
        Xdotool("mousemove", "--window", window, "5", "5", "click", "1")
    End Sub

    Public Shared Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim limit = DateTime.Now.AddSeconds(30)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("no " & what)
            Thread.Sleep(200)
        Loop
    End Sub

    Private Shared Function FindRoot(folder As String) As String
        Do Until File.Exists(Path.Combine(folder, "src/App.vbproj"))
            folder = Path.GetDirectoryName(folder.TrimEnd("/"c))
        Loop
        Return folder
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not App.HasExited Then App.Kill()
        App.WaitForExit()
        xvfb.Kill()
        xvfb.WaitForExit()
    End Sub
End Class
