Imports System.IO
Imports System.ComponentModel

Public Class frmChkUpdate

    ' Set up some form variables
    Private Sub frmChkUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Command().Length = 0 Then
            MsgBox("TelmeTec Software Update must be called from an TelmeTec Software application.  Now exiting.", MsgBoxStyle.Critical, "Incorrect Implementation")
            Me.Dispose()
            Exit Sub
        Else
            If Not ParseCommandLine() Then
                Me.Dispose()
                Exit Sub
            End If
        End If

        ' Fill in the title and various other parts with the calling software name
        Me.Text = Replace(Me.Text, "[PGM]", CurrentProductName)
        lblIntroText.Text = Replace(lblIntroText.Text, "[PGM]", CurrentProductName)
        lblIntroTitle.Text = Replace(lblIntroTitle.Text, "[PGM]", CurrentProductName)
        lblDownloadText.Text = Replace(lblDownloadText.Text, "[PGM]", CurrentProductName)
        lblDownloadCompleteText.Text = Replace(lblDownloadCompleteText.Text, "[PGM]", CurrentProductName)

        If CurrentProductName.Length > 30 Then
            lblIntroTitle.Font = New Font("Tahoma", 13)
        End If
        If CurrentProductName.Length > 35 Then
            lblIntroTitle.Font = New Font("Tahoma", 12.25!)
        End If
        If CurrentProductName.Length > 40 Then
            lblIntroTitle.Font = New Font("Tahoma", 11)
        End If
        If CurrentProductName.Length > 50 Then
            lblIntroTitle.Font = New Font("Tahoma", 10)
        End If

        ' Check for updates will find out if a new Update DI file is available or not.  
        ' It also changes the interface on the screen to display an appropriate message 
        ' based on whether or not a new program is available (as set by UpdateAvailable variable).
        If CheckForUpdates() Then
            lblUpdateNotes.Text = "Name: " & LatestFilename
            lblUpdateNotes.Text &= vbCrLf & vbCrLf

            Dim LongDescr As String
            LongDescr = GetPageHTML(UpdateURL & "/" & ProductUpdateName & "/readme.txt")
            If LongDescr = vbNullString Then
                LongDescr = "No further details are available."
            End If

            If IsAvailableOnly Then
                File.WriteAllText(CurrentInstallDirectory & "\bravavexstat.dat", "TRUE")
                Application.Exit()
                Exit Sub
            End If

            lblUpdateNotes.Text &= "Description: " & LongDescr
            If NoPrompts And Not ShowDownload Then
                ThreadDownload(Me)
                RunUpdate()
                Me.Dispose()
            End If
            If NoPrompts And ShowDownload Then
                Wizard1.SelectedPage = wizDownloadStatus
            End If
        Else
            If IsAvailableOnly Then
                File.WriteAllText(CurrentInstallDirectory & "\bravavexstat.dat", "FALSE")
                Application.Exit()
            ElseIf Not NoPrompts Then
                If Not NoReturn Then MsgBox("There are currently no updates available, you are using the most current version.", MsgBoxStyle.Information, "You Are Up To Date")
            End If
            Me.Dispose()
        End If
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Dim StopNow As MsgBoxResult
        StopNow = MsgBox("Are you sure you want to cancel downloading this update?", MsgBoxStyle.YesNo, "Confirm Update Cancellation")
        If StopNow = MsgBoxResult.Yes Then
            End
        End If
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        End
    End Sub

#Region "Control Event Handlers"

    Private Sub Wizard1_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        Select Case Wizard1.SelectedPage.Name
            Case "wizPrepareForDownload"
                If rbDownloadOnly.Checked And Not Directory.Exists(txtSaveUpdateLocation.Text) Then
                    MsgBox("The directory you specified to save this update to does not exist, please enter a valid directory or use the browse button to find one.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Invalid Directory")
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub rbInstall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInstall.CheckedChanged
        SwapDownloadOptions()
    End Sub

    Public Sub SwapDownloadOptions()
        If rbInstall.Checked Then
            rbDownloadOnly.Checked = False
            lblSaveUpdate.Enabled = False
            txtSaveUpdateLocation.Enabled = False
            btnSaveLocation.Enabled = False
        Else
            rbInstall.Checked = False
            lblSaveUpdate.Enabled = True
            txtSaveUpdateLocation.Enabled = True
            btnSaveLocation.Enabled = True
        End If
    End Sub

    Private Sub txtSaveUpdateLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaveUpdateLocation.TextChanged
    End Sub

    Private Sub btnSaveLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLocation.Click
        Dim browseFolder As New FolderBrowserDialog

        With browseFolder
            .Description = "Select the folder where you want to save the update to"
            .RootFolder = Environment.SpecialFolder.MyComputer
            If Directory.Exists(txtSaveUpdateLocation.Text) Then .SelectedPath = txtSaveUpdateLocation.Text
        End With

        If browseFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSaveUpdateLocation.Text = browseFolder.SelectedPath
        End If
    End Sub

#End Region

    Private Sub Wizard1_WizardPageChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        Select Case Wizard1.SelectedPage.Name
            Case "wizPrepareForDownload"
                If InstallUpdate Then
                    Wizard1.NavigateNext()
                End If
            Case "wizDownloadComplete"
                RunUpdate()
            Case "wizDownloadStatus"
                If NoPrompts And ShowDownload Then
                    Show()
                    Refresh()
                    wizDownloadStatus.NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
                    wizDownloadStatus.CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
                End If
                wizDownloadStatus.Cursor = Cursors.WaitCursor
                btnStopDownload.Cursor = Cursors.Default
                ThreadDownload(Me)
                If NoPrompts And ShowDownload Then
                    RunUpdate()
                    Me.Dispose()
                    Exit Sub
                End If
                Wizard1.NavigateNext()
        End Select
    End Sub

#Region "Functions for execution"

    ' Under Mono a form that shows itself from its own Load event appears only when Load returns: show it at once
    Public Shadows Sub Show()
        Visible = False
        Visible = True
    End Sub

    Public Sub RunUpdate()
        Try
            If rbDownloadOnly.Checked Then
                ' No need to end any programs, just say the file has been saved
                lblDownloadCompleteText.Text &= vbCrLf & vbCrLf & "The file has been saved to " & txtSaveUpdateLocation.Text & ".  If you want to install this update now, click the Install Update button."
            Else
                ' Now something gets dangerous, we're going to actually install the update.  
                ' One thing to be concerned with first though is whether or not the current install is actually in use or not
                ' if it is, we need to close down the executables running in the current install and warn the user that we
                ' are going to abruptly close their software before continuing.  This requires some handling.  It is also
                ' possible to cancel the update at this point
                btnInstallUpdate.Visible = False
                wizDownloadComplete.FinishButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.[False]
                wizDownloadComplete.NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
                lblInstallProgress.Text = "Waiting for " & CurrentProductName & " to exit so the update can be installed (this should happen automatically, no need to force a shutdown)..."

                ' So first we take the semicolon delimited list of EXE files to terminate, then verify
                ' if they are running or not.  If they are, we write a file called bravavex.dat in the install location,
                ' which the running application takes as a signal to quit, and wait for the programs to exit.

                Dim InstallProcesses As String()
                InstallProcesses = Split(CurrentInstallProcesses, ";")
                Dim ShutdownNow As Boolean = False
                Do
                    For Each exename In InstallProcesses
                        If isLocalProcessRunning(exename, False) Then
                            ShutdownNow = True
                        End If
                    Next

                    If ShutdownNow Then
                        ' We will now issue a shutdown request by adding the file to the installation directory so the running application
                        ' detects it as a signal to quit and initiate a software shutdown
                        Dim updateRequest As String
                        updateRequest = "UPDATE REQUEST"
                        File.WriteAllText(CurrentInstallDirectory & "\bravavex.dat", updateRequest)

                        ' This will wait up to 10000 loops before trying to update so the desktop software can exit properly, 
                        ' normally this should be instant and if Update sees the programs have terminated, it simply updates without
                        ' the need for looping
                        Dim Counter As Long = 0
                        While ShutdownNow
                            Counter += 1
                            If Counter > 10000 Then Exit While
                            ShutdownNow = False
                            For Each exename In InstallProcesses
                                If isLocalProcessRunning(exename, False) Then
                                    ShutdownNow = True
                                End If
                            Next
                        End While
                        If ShutdownNow Then
                            Select Case MsgBox(CurrentProductName & " appears to still be running, despite a request to quit the application, this may indicate it is busy or hung.  Update can force the program to quit if you click Yes, try another request if you click No or you can cancel the update.", MsgBoxStyle.YesNoCancel, "Unable to Install Update")
                                Case MsgBoxResult.Cancel
                                    Me.Dispose()
                                    Exit Sub
                                Case MsgBoxResult.No
                                    ' Send the request again and wait for the application to exit
                                    Continue Do
                                Case MsgBoxResult.Yes
                                    ' Just terminate the application if we are being very forceful
                                    For Each item In InstallProcesses
                                        isLocalProcessRunning(item, True)
                                    Next
                                    Continue Do
                            End Select
                        End If
                    End If
                    Exit Do
                Loop


                ' If the application is running even though we asked it to terminate, either they don't have our integrated .NET control
                ' or they didn't implement a handler for the exit request (file detection process mentioned above).  
                ' The extreme method is to terminate the processes forcefully, this is reasonably safe unless the desktop app
                ' is running a database engine that needs to commit changes.

                Debug.Print(Path.GetTempPath() & LatestFilename & " -s -f1""" & Path.GetTempPath & "setup.iss""")
                If NoPrompts Then
                    Dim InstallerStartInfo As New ProcessStartInfo
                    ' If all processes are closed we are as close to safe as we are going to get without actually testing the dll integrated app
                    With InstallerStartInfo
                        .FileName = Path.GetTempPath & LatestFilename
                        .Arguments = " -s -f1""" & Path.GetTempPath & "setup.iss"""
                    End With
                    Process.Start(InstallerStartInfo)
                Else
                    ' If all processes are closed we are as close to safe as we are going to get without actually testing the dll integrated app
                    Process.Start(Path.GetTempPath & LatestFilename)
                End If

                ' The following line deletes the bravavex.dat file, which is not needed after the update is installed.  We check for it's existence
                ' first so that no access errors occur
                If File.Exists(CurrentInstallDirectory & "\bravavex.dat") Then
                    File.Delete(CurrentInstallDirectory & "\bravavex.dat")
                End If

                If File.Exists(CurrentInstallDirectory & "\bravavexstat.dat") Then
                    File.Delete(CurrentInstallDirectory & "\bravavexstat.dat")
                End If

                Me.Dispose()

            End If

        Catch ex As Exception
            ' There has been a serious issue, write it to the status file and restart the programs that were closed
            Dim programs As String() = Split(CurrentInstallProcesses, ";")
            Try
                File.WriteAllText(CurrentInstallDirectory & "\bravavexstat.dat", _
"ERROR: " & vbCrLf & _
Path.GetTempPath() & LatestFilename & " -s -f1""" & Path.GetTempPath & "setup.iss""" & vbCrLf & _
ex.Message)

                For Each exename In programs
                    If File.Exists(CurrentInstallDirectory & "\" & exename & ".exe") Then
                        Process.Start(CurrentInstallDirectory & "\" & exename & ".exe")
                    End If
                Next
            Catch Except As Exception
                ' do nothing
            End Try
        End Try
    End Sub

#End Region

    Private Sub btnStopDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopDownload.Click
        Dim CancelDownload As MsgBoxResult
        CancelDownload = MsgBox("Are you sure you want to cancel the download and exit out of Update?", MsgBoxStyle.YesNo, "Confirm Cancellation")
        If CancelDownload = MsgBoxResult.Yes Then
            dl_Workers.CancelAsync()
        End If
    End Sub

    Private Sub btnInstallUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstallUpdate.Click
        Process.Start(txtSaveUpdateLocation.Text & "\" & LatestFilename)
        Me.Dispose()
    End Sub
End Class
