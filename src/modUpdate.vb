' The switches a calling application starts Update with, the update check against the update site,
' the download of the installer and the look-up of the calling application's running programs
Module modUpdate

    ''' <summary>
    ''' Set once by ParseCommandLine. The update check and the download build their URLs from
    ''' UpdateURL and ProductUpdateName as UpdateURL/ProductUpdateName/file.
    ''' </summary>
    Public CurrentProductName As String = ""
    Public ProductUpdateName As String = ""
    Public UpdateURL As String = ""
    Public CurrentInstallDirectory As String = ""
    Public CurrentInstallProcesses As String = ""
    Public CurrentVersion As String = ""
    ''' <summary>
    ''' Each flag is True whenever its switch is present, with or without a value. For example,
    ''' /noprompts:no still sets NoPrompts.
    ''' </summary>
    Public IsAvailableOnly, NoPrompts, ShowDownload, NoReturn, InstallUpdate As Boolean

    ''' <summary>
    ''' Set by CheckForUpdates. LatestFilename keeps its previous value when version.txt has fewer
    ''' than two lines, and DoWork downloads that name.
    ''' </summary>
    Public UpdateAvailable As Boolean
    Public LatestFilename As String = ""

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever worker ThreadDownload
    ''' assigns last.
    ''' </summary>
    Public WithEvents dl_Workers As BackgroundWorker
    ''' <summary>
    ''' ThreadDownload sets these before starting the worker, and the progress handler reads them.
    ''' </summary>
    Private dl_Form As frmChkUpdate
    Private dl_BytesText As String
    Private dl_Started As Date

    ' Reads /product:"Name" /update:Folder /url:http://host/updates /dir:"install folder" /exes:"app;helper" /version:1.2.0
    ' and the flags /availableonly /noprompts /showdownload /noreturn /install
    Public Function ParseCommandLine() As Boolean
        ' Keys are lowercased and values keep their case. A repeated switch keeps its last value,
        ' and an argument without a colon maps to an empty string.
        Dim Switches As New Dictionary(Of String, String)
        For Each Arg As String In My.Application.CommandLineArgs
            Dim Parts As String() = Split(Arg, ":", 2)
            Switches(LCase(Parts(0))) = If(Parts.Length > 1, Parts(1), "")
        Next

        ' Split with no delimiter breaks on spaces. Switches are checked in this order, so when
        ' several are missing only the first is named, before any request is made.
        For Each Required As String In Split("/product /update /url /dir /exes /version")
            If Not Switches.ContainsKey(Required) Then
                MsgBox("Software Update was called without the " & Required & " switch.  Now exiting.", MsgBoxStyle.Critical, "Incorrect Implementation")
                Return False
            End If
        Next

        CurrentProductName = Switches("/product")
        ProductUpdateName = Switches("/update")
        UpdateURL = Switches("/url")
        CurrentInstallDirectory = Switches("/dir")
        CurrentInstallProcesses = Switches("/exes")
        CurrentVersion = Switches("/version")
        IsAvailableOnly = Switches.ContainsKey("/availableonly")
        NoPrompts = Switches.ContainsKey("/noprompts")
        ShowDownload = Switches.ContainsKey("/showdownload")
        NoReturn = Switches.ContainsKey("/noreturn")
        InstallUpdate = Switches.ContainsKey("/install")
        Return True
    End Function

    ' version.txt on the update site holds the latest version on line 1 and the installer's file name on line 2
    Public Function CheckForUpdates() As Boolean
        ' Both CRLF and LF endings work, because CR is removed before splitting on LF. A failed
        ' fetch gives Nothing, which Split turns into a single empty line, so Lines.Length is 1
        ' and no update is reported.
        Dim Lines As String() = Split(Replace(GetPageHTML(UpdateURL & "/" & ProductUpdateName & "/version.txt"), vbCr, ""), vbLf)
        UpdateAvailable = False
        If Lines.Length > 1 Then
            LatestFilename = Trim(Lines(1))
            ' The comparison is strictly greater-than, so an equal version is not an update. A
            ' first line that Version can't parse throws from here.
            UpdateAvailable = FullVersion(Lines(0)) > FullVersion(CurrentVersion)
        End If
        Return UpdateAvailable
    End Function

    ' A part that a version leaves out counts as 0, so 2.0 and 2.0.0 are the same version
    Private Function FullVersion(ByVal Text As String) As Version
        ' New Version needs two to four numeric parts and throws otherwise.
        Dim Given As New Version(Trim(Text))
        Return New Version(Given.Major, Given.Minor, Math.Max(Given.Build, 0), Math.Max(Given.Revision, 0))
    End Function

    Public Function GetPageHTML(ByVal URL As String) As String
        Try
            Using Client As New WebClient
                Return Client.DownloadString(URL)
            End Using
        Catch ex As WebException
            ' Only a WebException turns into Nothing; any other error reaches the caller.
            Return vbNullString
        End Try
    End Function

    Public Function isLocalProcessRunning(ByVal ProcessName As String, ByVal KillProcess As Boolean) As Boolean
        ' ProcessName is matched without a path or .exe. Running is a snapshot taken before any
        ' kill, so the result still says whether any process was found.
        Dim Running As Process() = Process.GetProcessesByName(ProcessName)
        If KillProcess Then
            For Each Program In Running
                Program.Kill()
            Next
        End If
        Return Running.Length > 0
    End Function

    ' Downloads the installer (and, for a silent install, setup.iss) while the window stays alive, and
    ' returns when the download has ended
    Public Sub ThreadDownload(ByVal frm As frmChkUpdate)
        dl_Form = frm
        dl_BytesText = frm.lblDownloadBytes.Text
        dl_Started = Now
        dl_Workers = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        ' The argument must end in a separator because DoWork appends the file name directly. That
        ' is why "\" is added to the chosen folder; GetTempPath already ends in one.
        dl_Workers.RunWorkerAsync(If(frm.rbDownloadOnly.Checked, frm.txtSaveUpdateLocation.Text & "\", Path.GetTempPath))
        ' ProgressChanged and RunWorkerCompleted are posted to this thread, so the loop must pump
        ' messages for them to run. The Sleep keeps it from spinning.
        While dl_Workers.IsBusy
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Sub dl_Workers_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles dl_Workers.DoWork
        Dim Source As String = UpdateURL & "/" & ProductUpdateName & "/"
        Dim Target As String = e.Argument & LatestFilename
        Try
            DownloadFile(Source & LatestFilename, Target, e)
            ' setup.iss is fetched only for silent installs and always goes to the temp folder,
            ' whatever the target. It is skipped if the installer download was stopped.
            If NoPrompts And Not e.Cancel Then DownloadFile(Source & "setup.iss", Path.GetTempPath & "setup.iss", e)
        Catch ex As Exception
            ' A failed download leaves no partial installer behind; the exception then passes on
            ' to the worker's completion.
            File.Delete(Target)
            Throw
        End Try
        ' A stop during either file deletes the installer.
        If e.Cancel Then File.Delete(Target)
    End Sub

    Private Sub DownloadFile(ByVal URL As String, ByVal Target As String, ByVal e As DoWorkEventArgs)
        Using Response As WebResponse = WebRequest.Create(URL).GetResponse(), Source As Stream = Response.GetResponseStream(), Output As New FileStream(Target, FileMode.Create)
            Dim Buffer(8191) As Byte
            ' Reported starts at -1 so the first block is always reported, even at 0%.
            Dim Count, Done, Percent, Reported As Long
            Reported = -1
            Do
                Count = Source.Read(Buffer, 0, Buffer.Length)
                Output.Write(Buffer, 0, Count)
                Done += Count
                ' Reporting each percent, not each block, leaves the window time to paint
                Percent = If(Response.ContentLength > 0, Done * 100 \ Response.ContentLength, 0)
                If Percent <> Reported Then dl_Workers.ReportProgress(Percent, {Done, Response.ContentLength})
                Reported = Percent
                ' Copying CancellationPending into e.Cancel ends the loop after the current block
                ' and makes RunWorkerCompleted see Cancelled.
                e.Cancel = dl_Workers.CancellationPending
            Loop Until Count = 0 Or e.Cancel
        End Using
    End Sub

    Private Sub dl_Workers_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles dl_Workers.ProgressChanged
        ' UserState is the {Done, ContentLength} array built in DownloadFile.
        Dim Done As Long = e.UserState(0), Total As Long = e.UserState(1)
        dl_Form.pbDownload.Value = e.ProgressPercentage
        ' dl_BytesText was saved in ThreadDownload before any report, so the [CURRENT] and [TOTAL]
        ' placeholders survive each rewrite of the label.
        dl_Form.lblDownloadBytes.Text = Replace(Replace(dl_BytesText, "[CURRENT]", Format(Done, "#,##0") & " bytes"), "[TOTAL]", Format(Total, "#,##0") & " bytes")
        If Done > 0 And Total > 0 Then
            ' Elapsed time scaled by the bytes left per byte done: 10 s for 25,000 of 100,000
            ' bytes gives 10 × 75,000 / 25,000 = 30 s. A finished download gives 0.
            Dim Remaining As Double = (Now - dl_Started).TotalSeconds * (Total - Done) / Done
            ' Formatting a time of day shows 00:00:30 for 30 s and wraps past 24 hours.
            dl_Form.lblDownloadTimeLeft.Text = "Time remaining: " & Format(Date.MinValue.AddSeconds(Remaining), "HH:mm:ss")
            dl_Form.lblDownloadTimeLeft.Visible = True
        End If
    End Sub

    ' Stop Download: the partial file is gone, and Update exits
    Private Sub dl_Workers_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles dl_Workers.RunWorkerCompleted
        ' End stops the whole process at once, so nothing after the download runs.
        If e.Cancelled Then End
    End Sub

End Module
