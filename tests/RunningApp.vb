Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Xunit

<CollectionDefinition("App", DisableParallelization:=True)>
Public Class AppCollection
End Class

' A started process whose standard output is kept; it is ended on Dispose.
Public Class Running
    Implements IDisposable

    Public ReadOnly Process As Process
    Private ReadOnly output As New StringBuilder

    Public Sub New(start As ProcessStartInfo)
        start.RedirectStandardOutput = True
        Process = Process.Start(start)
        AddHandler Process.OutputDataReceived, Sub(s, e)
                                                   SyncLock output
                                                       output.AppendLine(e.Data)
                                                   End SyncLock
                                               End Sub
        Process.BeginOutputReadLine()
    End Sub

    Public ReadOnly Property Printed As String
        Get
            SyncLock output
                Return output.ToString()
            End SyncLock
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Process.HasExited Then Process.Kill()
        Process.WaitForExit()
    End Sub
End Class

' The download host stand-in from stubs/, serving FOLDER/HOST/PATH on a free port of 127.0.0.1.
Public Class DownloadHost
    Inherits Running

    Public ReadOnly Port As Integer

    Public Sub New(folder As String)
        MyBase.New(New ProcessStartInfo("dotnet", {Path.Combine(RunningApp.Root, "stubs/DownloadHost/bin/Debug/net10.0/DownloadHost.dll"), FreePort().ToString(), folder}))
        Port = CInt(Process.StartInfo.ArgumentList(1))
        RunningApp.WaitFor(Function() Printed.Contains("Listening"), "download host")
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function
End Class

' The built App.exe under mono, in an empty folder of its own, on an Xvfb display of its own, driven with xdotool as a user would.
Public Class RunningApp
    Implements IDisposable

    Public Shared ReadOnly Root As String = FindRoot(AppContext.BaseDirectory)
    Private Shared displayNumber As Integer = 150
    Private ReadOnly display As String = ":" & Interlocked.Increment(displayNumber)
    Private ReadOnly xvfb As Process
    Public ReadOnly App As Running
    Public ReadOnly Folder As String = Directory.CreateTempSubdirectory().FullName

    Public Sub New(Optional host As DownloadHost = Nothing)
        xvfb = Process.Start("Xvfb", display & " -noreset -screen 0 1024x768x24")
        WaitFor(Function() Xdotool("getdisplaygeometry") <> "", "display " & display)
        Dim start As New ProcessStartInfo("mono", Path.Combine(Root, "src/bin/Debug/net48/App.exe")) With {.WorkingDirectory = Folder}
        start.Environment("DISPLAY") = display
        ' A home of its own, so that the save dialog opens where and as on a new machine, whatever earlier runs chose.
        start.Environment("HOME") = Directory.CreateTempSubdirectory().FullName
        start.Environment("PATH") = Path.Combine(Root, "stubs/web") & ":" & start.Environment("PATH")
        If host IsNot Nothing Then start.Environment("http_proxy") = "http://127.0.0.1:" & host.Port
        App = New Running(start)
    End Sub

    ' Runs xdotool on this display and returns what it printed.
    Public Function Xdotool(ParamArray args As String()) As String
        Dim start As New ProcessStartInfo("xdotool", args) With {.RedirectStandardOutput = True}
        start.Environment("DISPLAY") = display
        Using tool = Process.Start(start)
            Xdotool = tool.StandardOutput.ReadToEnd().Trim()
            tool.WaitForExit()
        End Using
    End Function

    ' The id of a shown window whose whole name matches the pattern, once there is one.
    Public Function WaitWindow(pattern As String) As String
        Dim id As String = Nothing
        WaitFor(Function()
                    id = Shown(pattern)
                    Return id <> ""
                End Function, "window " & pattern)
        Return id
    End Function

    Public Function Shown(pattern As String) As String
        Return Xdotool("search", "--onlyvisible", "--name", "^" & pattern & "$").Split(ChrW(10))(0)
    End Function

    ' Clicks Download and saves into the path, typed in the save dialog.
    Public Sub DownloadInto(saved As String)
        Click(WaitWindow("Download"))
        ' The File name box, clicked into first: without a window manager nothing gives it focus.
        Click(WaitWindow("Save As"), 309, 336)
        Xdotool("type", "--delay", "20", saved)
        Xdotool("key", "Return")
    End Sub

    ' Clicks at X, Y inside the window.
    Public Sub Click(window As String, Optional x As Integer = 5, Optional y As Integer = 5)
        Xdotool("mousemove", "--window", window, x.ToString(), y.ToString(), "click", "1")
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
        App.Dispose()
        xvfb.Kill()
        xvfb.WaitForExit()
    End Sub
End Class
