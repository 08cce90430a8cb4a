Imports System.Net
Imports System.Net.Sockets

' An update site for Demo Product, served on 127.0.0.1 from a folder of the test's own: version.txt,
' readme.txt, setup.iss and the stand-in installer. Throttled, it sends the files slowly.
Friend Class UpdateSite
    Implements IDisposable

    Public ReadOnly Root As String = NewFolder()
    Public ReadOnly Folder As String = Path.Combine(Root, "DemoProduct")
    Public ReadOnly URL As String
    Public ReadOnly Requests As New List(Of String)
    Public Throttled As Boolean
    Private ReadOnly Listener As New HttpListener

    Public Sub New(ByVal Version As String)
        Directory.CreateDirectory(Folder)
        File.WriteAllText(Path.Combine(Folder, "version.txt"), Version & vbCrLf & "DemoSetup.exe" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "readme.txt"), "Fixes the demo.")
        File.WriteAllText(Path.Combine(Folder, "setup.iss"), "[InstallShield Silent]")
        File.Copy(Path.Combine(Harness.Bin, "DemoSetup.exe"), Path.Combine(Folder, "DemoSetup.exe"))
        Dim Free As New TcpListener(IPAddress.Loopback, 0)
        Free.Start()
        URL = "http://127.0.0.1:" & CType(Free.LocalEndpoint, IPEndPoint).Port
        Free.Stop()
        Listener.Prefixes.Add(URL & "/")
        Listener.Start()
        Listener.BeginGetContext(AddressOf Serve, Nothing)
    End Sub

    Private Sub Serve(ByVal Asked As IAsyncResult)
        Try
            Dim Context As HttpListenerContext = Listener.EndGetContext(Asked)
            Listener.BeginGetContext(AddressOf Serve, Nothing)
            Dim Wanted As String = Path.Combine(Root, Context.Request.Url.AbsolutePath.TrimStart("/"c))
            SyncLock Requests
                Requests.Add(Context.Request.Url.AbsolutePath)
            End SyncLock
            If File.Exists(Wanted) Then
                Dim Data As Byte() = File.ReadAllBytes(Wanted)
                Context.Response.ContentLength64 = Data.Length
                For Sent As Integer = 0 To Data.Length - 1 Step 256
                    Context.Response.OutputStream.Write(Data, Sent, Math.Min(256, Data.Length - Sent))
                    If Throttled Then Threading.Thread.Sleep(500)
                Next
            Else
                Context.Response.StatusCode = 404
            End If
            Context.Response.Close()
        Catch ex As Exception
            ' the site closed, or Update went away in the middle of a download
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class

' Starts bravavex as a calling application does, and works its windows with xdotool as a user would
Friend Module Harness
    Public ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Public Const Wizard As String = "Demo Product Online Live Update Utility"
    Public ReadOnly NextButton As Integer() = {310, 359}
    Public ReadOnly CancelButton As Integer() = {485, 359}
    Public ReadOnly DownloadOnly As Integer() = {40, 247}
    Public ReadOnly SaveFolder As Integer() = {321, 279}
    Public ReadOnly StopDownload As Integer() = {435, 209}
    Public ReadOnly InstallUpdate As Integer() = {266, 317}

    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "bravavex-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ' Update's temporary folder (where it downloads and runs the installer) is Temp
    Public Function Start(ByVal Temp As String, ByVal ParamArray Switches As String()) As Process
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "bravavex.exe") & """ " & String.Join(" ", Switches.Select(Function(s) """" & s & """"))) With {.UseShellExecute = False}
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Info.EnvironmentVariables("TMPDIR") = Temp
        Return Process.Start(Info)
    End Function

    Public Function Switches(ByVal Site As UpdateSite, ByVal Dir As String, ByVal Version As String, ByVal ParamArray More As String()) As String()
        Return {"/product:Demo Product", "/update:DemoProduct", "/url:" & Site.URL, "/dir:" & Dir, "/exes:demoapp;demohelper", "/version:" & Version}.Concat(More).ToArray()
    End Function

    ' Waits up to five minutes for the shown window titled Title, then does what the xdotool commands say in it
    Public Sub InWindow(ByVal Title As String, ByVal Commands As String)
        For Tries = 1 To 600
            Dim Xdo As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name """ & Title & """ " & Commands) With {.UseShellExecute = False, .RedirectStandardError = True})
            Xdo.StandardError.ReadToEnd()
            Xdo.WaitForExit()
            If Xdo.ExitCode = 0 Then Exit Sub
            Threading.Thread.Sleep(500)
        Next
        Assert.Fail("no window " & Title)
    End Sub

    ' Clicks the wizard at the points, as a user going through its pages
    Public Sub Click(ByVal ParamArray Points As Integer()())
        For Each Point In Points
            InWindow(Wizard, "sleep 1 mousemove --window %1 " & Point(0) & " " & Point(1) & " click 1")
        Next
    End Sub

    ' Starts a program named Name in the install folder Dir: a copy of the system's program Copy
    Public Function Program(ByVal Dir As String, ByVal Name As String, ByVal Copy As String, ByVal Args As String) As Process
        Return Process.Start(New ProcessStartInfo("bash", "-c ""cp " & Copy & " " & Name & " && exec ./" & Name & " " & Args & """") With {.WorkingDirectory = Dir, .UseShellExecute = False})
    End Function

    ' What the stand-in installer wrote to setup.log in Folder, once it has run
    Public Function SetupLog(ByVal Folder As String) As String
        Dim Log As String = Path.Combine(Folder, "setup.log")
        For Tries = 1 To 100
            If File.Exists(Log) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return File.ReadAllText(Log)
    End Function

    Public Sub Ends(ByVal Update As Process)
        Assert.True(Update.WaitForExit(60000), "Update did not end")
    End Sub
End Module
