' The rules that the jobs rest on, through the update module in this process
Public Class RuleTests

    <Fact>
    Public Sub VersionsCompareByPartAndAnUnreachableSiteMeansNoUpdate()
        ' The site's 1.10 is newer than 1.9, because version parts compare as numbers, and equal
        ' to 1.10.0.
        Using Site As New UpdateSite("1.10")
            UpdateURL = Site.URL
            ProductUpdateName = "DemoProduct"
            CurrentVersion = "1.9"
            Assert.True(CheckForUpdates())
            Assert.Equal("DemoSetup.exe", LatestFilename)
            CurrentVersion = "1.10.0"
            Assert.False(CheckForUpdates())
            CurrentVersion = "1.0"
        End Using
        ' The site is closed by now, so the fetch fails and no update is reported.
        Assert.False(CheckForUpdates())
        Assert.Null(GetPageHTML(UpdateURL & "/DemoProduct/readme.txt"))
    End Sub

    <Fact>
    Public Sub DownloadProgressShowsTheBytesAndTheTimeLeft()
        ' BackgroundWorker posts its events to this context, and ThreadDownload's DoEvents loop
        ' runs them on this thread.
        Threading.SynchronizationContext.SetSynchronizationContext(New Windows.Forms.WindowsFormsSynchronizationContext())
        Using Site As New UpdateSite("2.0.0"), Form As New frmChkUpdate
            UpdateURL = Site.URL
            ProductUpdateName = "DemoProduct"
            LatestFilename = "DemoSetup.exe"
            NoPrompts = False
            Form.rbDownloadOnly.Checked = True
            Form.txtSaveUpdateLocation.Text = NewFolder()
            ThreadDownload(Form)
            Dim Size As String = Format(New FileInfo(Path.Combine(Site.Folder, "DemoSetup.exe")).Length, "#,##0")
            Assert.Equal("Downloaded " & Size & " bytes of " & Size & " bytes", Form.lblDownloadBytes.Text)
            Assert.Equal(100, Form.pbDownload.Value)
            ' When the download completes, no bytes are left, so the time remaining is zero.
            Assert.Equal("Time remaining: 00:00:00", Form.lblDownloadTimeLeft.Text)
        End Using
    End Sub
End Class
