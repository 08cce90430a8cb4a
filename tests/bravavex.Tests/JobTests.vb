<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One test a job, each through bravavex.exe as a calling application starts it
Public Class JobTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own install folder (Dir)
    ''' and temporary folder (Temp, passed to Update as TMPDIR).
    ''' </summary>
    Private ReadOnly Dir As String = NewFolder()
    Private ReadOnly Temp As String = NewFolder()

    <Fact>
    Public Sub StartedWithoutItsSwitchesItSaysSoAndExits()
        ' With no switches at all, /product is the first one reported missing. The second run
        ' lacks only /version. The empty Requests list shows the switches are checked before the
        ' site is contacted.
        Using Site As New UpdateSite("2.0.0")
            Dim Update As Process = Start(Temp)
            InWindow("Incorrect Implementation", "key --window %1 Return")
            Ends(Update)
            Update = Start(Temp, Switches(Site, Dir, "1.0").Where(Function(s) Not s.StartsWith("/version")).ToArray())
            InWindow("Incorrect Implementation", "key --window %1 Return")
            Ends(Update)
            Assert.Empty(Site.Requests)
        End Using
    End Sub

    <Fact>
    Public Sub CheckShowsTheNewerUpdateOrSaysUpToDate()
        Using Site As New UpdateSite("2.0.0")
            ' 1.9 is older than 2.0.0. The wizard appears after version.txt and then readme.txt
            ' are fetched, in that order.
            Dim Update As Process = Start(Temp, Switches(Site, Dir, "1.9"))
            InWindow(Wizard, "")
            Assert.Equal({"/DemoProduct/version.txt", "/DemoProduct/readme.txt"}, Site.Requests)
            Update.Kill()
            Update = Start(Temp, Switches(Site, Dir, "2.0"))
            InWindow("You Are Up To Date", "key --window %1 Return")
            Ends(Update)
            ' With /noreturn the process must end without any window being dismissed.
            Ends(Start(Temp, Switches(Site, Dir, "2.0", "/noreturn")))
        End Using
    End Sub

    <Fact>
    Public Sub AvailableOnlyReportsInTheStatusFile()
        Using Site As New UpdateSite("2.0.0")
            ' /availableonly writes TRUE or FALSE to bravavexstat.dat in the install folder and
            ' downloads nothing into Temp.
            Ends(Start(Temp, Switches(Site, Dir, "1.2.0", "/availableonly", "/noprompts")))
            Assert.Equal("TRUE", File.ReadAllText(Path.Combine(Dir, "bravavexstat.dat")))
            Assert.Empty(Directory.GetFiles(Temp))
            Ends(Start(Temp, Switches(Site, Dir, "2.0.0", "/availableonly")))
            Assert.Equal("FALSE", File.ReadAllText(Path.Combine(Dir, "bravavexstat.dat")))
        End Using
    End Sub

    <Fact>
    Public Sub InstallAsksTheApplicationToQuitEndsWhatHangsThenRunsTheInstaller()
        Using Site As New UpdateSite("2.0.0")
            File.WriteAllText(Path.Combine(Dir, "bravavexstat.dat"), "TRUE")
            ' demoapp quits, by touching quit, only once bravavex.dat appears in Dir. demohelper
            ' sleeps for ten minutes, so it has to be ended.
            Dim App As Process = Program(Dir, "demoapp", "/bin/bash", "-c 'until [ -f bravavex.dat ]; do sleep 0.2; done; touch quit'")
            Dim Helper As Process = Program(Dir, "demohelper", "/bin/sleep", "600")
            Dim Update As Process = Start(Temp, Switches(Site, Dir, "1.0"))
            Click(NextButton, NextButton, NextButton)
            InWindow("Unable to Install Update", "key --window %1 Return")
            Ends(Update)
            Assert.True(File.Exists(Path.Combine(Dir, "quit")))
            Assert.True(Helper.HasExited)
            ' DemoSetup.exe only appends its path and arguments to setup.log. Here it ran from
            ' Temp with no arguments.
            Assert.Equal(Path.Combine(Temp, "DemoSetup.exe") & " " & vbLf, SetupLog(Temp))
            ' Both the signal file and the old status file must be gone once the install has
            ' started.
            Assert.False(File.Exists(Path.Combine(Dir, "bravavex.dat")))
            Assert.False(File.Exists(Path.Combine(Dir, "bravavexstat.dat")))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadOnlySavesIntoAnExistingFolderThenInstallsFromThere()
        Using Site As New UpdateSite("2.0.0")
            Dim Update As Process = Start(Temp, Switches(Site, Dir, "1.0"))
            ' Choosing Download only with no usable save folder brings up Invalid Directory; the
            ' test then types Temp into the folder box.
            Click(NextButton, NextButton, DownloadOnly, NextButton)
            InWindow("Invalid Directory", "key --window %1 Return")
            Click(SaveFolder)
            InWindow(Wizard, "type --window %1 """ & Temp & """")
            Click(NextButton, InstallUpdate)
            Ends(Update)
            ' The backslash comes from the "\" added to the chosen folder when the download
            ' starts.
            Assert.Equal(Temp & "\DemoSetup.exe " & vbLf, SetupLog(Temp))
        End Using
    End Sub

    <Fact>
    Public Sub NoPromptsInstallsSilentlyAndShowsTheDownloadWhenAsked()
        Using Site As New UpdateSite("2.0.0")
            ' /noprompts shows no wizard, fetches setup.iss, and runs the installer silently with
            ' -s -f1 and that file's path.
            Ends(Start(Temp, Switches(Site, Dir, "1.0", "/noprompts")))
            Dim Silent As String = Path.Combine(Temp, "DemoSetup.exe") & " -s -f1" & Path.Combine(Temp, "setup.iss") & vbLf
            Assert.Equal(Silent, SetupLog(Temp))
            Assert.True(File.Exists(Path.Combine(Temp, "setup.iss")))
            File.Delete(Path.Combine(Temp, "setup.log"))
            Site.Throttled = True
            ' Throttled, the download lasts long enough that /showdownload must make the wizard
            ' visible; the install is still silent.
            Dim Update As Process = Start(Temp, Switches(Site, Dir, "1.0", "/noprompts", "/showdownload"))
            InWindow(Wizard, "")
            Ends(Update)
            Assert.Equal(Silent, SetupLog(Temp))
        End Using
    End Sub

    <Fact>
    Public Sub StopDownloadAndCancelEndUpdateOnceConfirmed()
        Using Site As New UpdateSite("2.0.0")
            ' The throttled site keeps the download running when Stop Download is clicked.
            ' Confirming ends Update with the partial file deleted, so Temp is empty.
            Site.Throttled = True
            Dim Update As Process = Start(Temp, Switches(Site, Dir, "1.0"))
            Click(NextButton, NextButton, NextButton, StopDownload)
            InWindow("Confirm Cancellation", "key --window %1 Return")
            Ends(Update)
            Assert.Empty(Directory.GetFiles(Temp))
            Update = Start(Temp, Switches(Site, Dir, "1.0"))
            Click(CancelButton)
            InWindow("Confirm Update Cancellation", "key --window %1 Return")
            Ends(Update)
        End Using
    End Sub

    <Fact>
    Public Sub AnInstallThatCannotStartIsReportedAndTheProgramsStartAgain()
        Using Site As New UpdateSite("2.0.0")
            ' With the installer missing from the site the download fails. demoapp.exe is a copy
            ' of DemoSetup.exe, so its setup.log shows the program was started again.
            File.Delete(Path.Combine(Site.Folder, "DemoSetup.exe"))
            File.Copy(Path.Combine(Bin, "DemoSetup.exe"), Path.Combine(Dir, "demoapp.exe"))
            Ends(Start(Temp, Switches(Site, Dir, "1.0", "/noprompts")))
            ' A failure is written to the status file as a line starting ERROR: followed by CRLF.
            Assert.StartsWith("ERROR: " & vbCrLf, File.ReadAllText(Path.Combine(Dir, "bravavexstat.dat")))
            Assert.Equal(Dir & "\demoapp.exe " & vbLf, SetupLog(Dir))
            Assert.False(File.Exists(Path.Combine(Temp, "DemoSetup.exe")))
        End Using
    End Sub
End Class
