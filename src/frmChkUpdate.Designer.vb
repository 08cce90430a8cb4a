<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChkUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChkUpdate))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard
        Me.wizWelcomePage = New DevComponents.DotNetBar.WizardPage
        Me.lblIntroTitle = New System.Windows.Forms.Label
        Me.lblIntroText = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.wizCheckUpdates = New DevComponents.DotNetBar.WizardPage
        Me.lblUpdateNotesTitle = New System.Windows.Forms.Label
        Me.pnlUpdateNotes = New System.Windows.Forms.Panel
        Me.lblUpdateNotes = New System.Windows.Forms.Label
        Me.pnlUpdateIsAvailable = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.wizPrepareForDownload = New DevComponents.DotNetBar.WizardPage
        Me.gbSave = New System.Windows.Forms.GroupBox
        Me.btnSaveLocation = New System.Windows.Forms.Button
        Me.txtSaveUpdateLocation = New System.Windows.Forms.TextBox
        Me.lblSaveUpdate = New System.Windows.Forms.Label
        Me.rbDownloadOnly = New System.Windows.Forms.RadioButton
        Me.rbInstall = New System.Windows.Forms.RadioButton
        Me.lblDownloadText = New System.Windows.Forms.Label
        Me.wizDownloadStatus = New DevComponents.DotNetBar.WizardPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnStopDownload = New System.Windows.Forms.Button
        Me.pbDownload = New System.Windows.Forms.ProgressBar
        Me.lblDownloadTimeLeft = New System.Windows.Forms.Label
        Me.lblDownloadBytes = New System.Windows.Forms.Label
        Me.wizDownloadComplete = New DevComponents.DotNetBar.WizardPage
        Me.btnInstallUpdate = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblInstallProgress = New System.Windows.Forms.Label
        Me.lblDownloadCompleteText = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Wizard1.SuspendLayout()
        Me.wizWelcomePage.SuspendLayout()
        Me.wizCheckUpdates.SuspendLayout()
        Me.pnlUpdateNotes.SuspendLayout()
        Me.pnlUpdateIsAvailable.SuspendLayout()
        Me.wizPrepareForDownload.SuspendLayout()
        Me.gbSave.SuspendLayout()
        Me.wizDownloadStatus.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.wizDownloadComplete.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Size = New System.Drawing.Size(462, 380)
        Me.Wizard1.TabIndex = 0
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wizWelcomePage, Me.wizCheckUpdates, Me.wizPrepareForDownload, Me.wizDownloadStatus, Me.wizDownloadComplete})
        '
        'wizWelcomePage
        '
        Me.wizWelcomePage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizWelcomePage.BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizWelcomePage.BackColor = System.Drawing.Color.White
        Me.wizWelcomePage.Controls.Add(Me.lblIntroTitle)
        Me.wizWelcomePage.Controls.Add(Me.lblIntroText)
        Me.wizWelcomePage.Controls.Add(Me.Label3)
        Me.wizWelcomePage.InteriorPage = False
        Me.wizWelcomePage.Location = New System.Drawing.Point(0, 0)
        Me.wizWelcomePage.Name = "wizWelcomePage"
        Me.wizWelcomePage.Size = New System.Drawing.Size(462, 334)
        '
        '
        '
        Me.wizWelcomePage.Style.BackColor = System.Drawing.Color.White
        Me.wizWelcomePage.Style.BackgroundImage = CType(resources.GetObject("wizWelcomePage.Style.BackgroundImage"), System.Drawing.Image)
        Me.wizWelcomePage.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Me.wizWelcomePage.TabIndex = 7
        '
        'lblIntroTitle
        '
        Me.lblIntroTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntroTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblIntroTitle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntroTitle.Location = New System.Drawing.Point(210, 18)
        Me.lblIntroTitle.Name = "lblIntroTitle"
        Me.lblIntroTitle.Size = New System.Drawing.Size(238, 66)
        Me.lblIntroTitle.TabIndex = 0
        Me.lblIntroTitle.Text = "Welcome to the [PGM] Update Wizard"
        '
        'lblIntroText
        '
        Me.lblIntroText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntroText.BackColor = System.Drawing.Color.Transparent
        Me.lblIntroText.Location = New System.Drawing.Point(210, 100)
        Me.lblIntroText.Name = "lblIntroText"
        Me.lblIntroText.Size = New System.Drawing.Size(237, 202)
        Me.lblIntroText.TabIndex = 1
        Me.lblIntroText.Text = resources.GetString("lblIntroText.Text")
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(210, 311)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'wizCheckUpdates
        '
        Me.wizCheckUpdates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizCheckUpdates.AntiAlias = False
        Me.wizCheckUpdates.BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizCheckUpdates.Controls.Add(Me.lblUpdateNotesTitle)
        Me.wizCheckUpdates.Controls.Add(Me.pnlUpdateNotes)
        Me.wizCheckUpdates.Controls.Add(Me.pnlUpdateIsAvailable)
        Me.wizCheckUpdates.Location = New System.Drawing.Point(7, 72)
        Me.wizCheckUpdates.Name = "wizCheckUpdates"
        Me.wizCheckUpdates.PageDescription = "This step checks the update server for a new version"
        Me.wizCheckUpdates.PageTitle = "Checking for Update"
        Me.wizCheckUpdates.Size = New System.Drawing.Size(448, 250)
        Me.wizCheckUpdates.TabIndex = 8
        '
        'lblUpdateNotesTitle
        '
        Me.lblUpdateNotesTitle.AutoSize = True
        Me.lblUpdateNotesTitle.Location = New System.Drawing.Point(5, 93)
        Me.lblUpdateNotesTitle.Name = "lblUpdateNotesTitle"
        Me.lblUpdateNotesTitle.Size = New System.Drawing.Size(76, 13)
        Me.lblUpdateNotesTitle.TabIndex = 2
        Me.lblUpdateNotesTitle.Text = "Update Notes:"
        '
        'pnlUpdateNotes
        '
        Me.pnlUpdateNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUpdateNotes.Controls.Add(Me.lblUpdateNotes)
        Me.pnlUpdateNotes.Location = New System.Drawing.Point(3, 112)
        Me.pnlUpdateNotes.Name = "pnlUpdateNotes"
        Me.pnlUpdateNotes.Size = New System.Drawing.Size(440, 112)
        Me.pnlUpdateNotes.TabIndex = 1
        '
        'lblUpdateNotes
        '
        Me.lblUpdateNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateNotes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblUpdateNotes.Location = New System.Drawing.Point(0, 6)
        Me.lblUpdateNotes.Name = "lblUpdateNotes"
        Me.lblUpdateNotes.Size = New System.Drawing.Size(438, 104)
        Me.lblUpdateNotes.TabIndex = 2
        Me.lblUpdateNotes.Text = "Name: DIUpdateA.exe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Description: No description"
        '
        'pnlUpdateIsAvailable
        '
        Me.pnlUpdateIsAvailable.Controls.Add(Me.Label4)
        Me.pnlUpdateIsAvailable.Location = New System.Drawing.Point(5, 3)
        Me.pnlUpdateIsAvailable.Name = "pnlUpdateIsAvailable"
        Me.pnlUpdateIsAvailable.Size = New System.Drawing.Size(438, 75)
        Me.pnlUpdateIsAvailable.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(438, 57)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "There is an update available.   Please review the update information before" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "proceeding" & _
            " to download and install the update." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When" & _
            " you are ready, click Next to download the update."
        '
        'wizPrepareForDownload
        '
        Me.wizPrepareForDownload.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizPrepareForDownload.AntiAlias = False
        Me.wizPrepareForDownload.BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizPrepareForDownload.Controls.Add(Me.gbSave)
        Me.wizPrepareForDownload.Controls.Add(Me.lblDownloadText)
        Me.wizPrepareForDownload.Location = New System.Drawing.Point(7, 72)
        Me.wizPrepareForDownload.Name = "wizPrepareForDownload"
        Me.wizPrepareForDownload.PageTitle = "Preparing for Download"
        Me.wizPrepareForDownload.Size = New System.Drawing.Size(448, 250)
        Me.wizPrepareForDownload.TabIndex = 9
        '
        'gbSave
        '
        Me.gbSave.Controls.Add(Me.btnSaveLocation)
        Me.gbSave.Controls.Add(Me.txtSaveUpdateLocation)
        Me.gbSave.Controls.Add(Me.lblSaveUpdate)
        Me.gbSave.Controls.Add(Me.rbDownloadOnly)
        Me.gbSave.Controls.Add(Me.rbInstall)
        Me.gbSave.Location = New System.Drawing.Point(7, 98)
        Me.gbSave.Name = "gbSave"
        Me.gbSave.Size = New System.Drawing.Size(435, 111)
        Me.gbSave.TabIndex = 4
        Me.gbSave.TabStop = False
        Me.gbSave.Text = "Update Options"
        '
        'btnSaveLocation
        '
        Me.btnSaveLocation.Enabled = False
        Me.btnSaveLocation.Location = New System.Drawing.Point(406, 79)
        Me.btnSaveLocation.Name = "btnSaveLocation"
        Me.btnSaveLocation.Size = New System.Drawing.Size(23, 20)
        Me.btnSaveLocation.TabIndex = 4
        Me.btnSaveLocation.Text = "..."
        Me.btnSaveLocation.UseVisualStyleBackColor = True
        '
        'txtSaveUpdateLocation
        '
        Me.txtSaveUpdateLocation.Enabled = False
        Me.txtSaveUpdateLocation.Location = New System.Drawing.Point(125, 79)
        Me.txtSaveUpdateLocation.Name = "txtSaveUpdateLocation"
        Me.txtSaveUpdateLocation.Size = New System.Drawing.Size(275, 20)
        Me.txtSaveUpdateLocation.TabIndex = 3
        '
        'lblSaveUpdate
        '
        Me.lblSaveUpdate.AutoSize = True
        Me.lblSaveUpdate.Enabled = False
        Me.lblSaveUpdate.Location = New System.Drawing.Point(34, 82)
        Me.lblSaveUpdate.Name = "lblSaveUpdate"
        Me.lblSaveUpdate.Size = New System.Drawing.Size(85, 13)
        Me.lblSaveUpdate.TabIndex = 2
        Me.lblSaveUpdate.Text = "Save update in: "
        '
        'rbDownloadOnly
        '
        Me.rbDownloadOnly.AutoSize = True
        Me.rbDownloadOnly.Location = New System.Drawing.Point(15, 51)
        Me.rbDownloadOnly.Name = "rbDownloadOnly"
        Me.rbDownloadOnly.Size = New System.Drawing.Size(269, 17)
        Me.rbDownloadOnly.TabIndex = 1
        Me.rbDownloadOnly.Text = "Download the update but save it for later installation"
        Me.rbDownloadOnly.UseVisualStyleBackColor = True
        '
        'rbInstall
        '
        Me.rbInstall.AutoSize = True
        Me.rbInstall.Checked = True
        Me.rbInstall.Location = New System.Drawing.Point(15, 28)
        Me.rbInstall.Name = "rbInstall"
        Me.rbInstall.Size = New System.Drawing.Size(201, 17)
        Me.rbInstall.TabIndex = 0
        Me.rbInstall.TabStop = True
        Me.rbInstall.Text = "Download and then install the update"
        Me.rbInstall.UseVisualStyleBackColor = True
        '
        'lblDownloadText
        '
        Me.lblDownloadText.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadText.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblDownloadText.Location = New System.Drawing.Point(4, 0)
        Me.lblDownloadText.Name = "lblDownloadText"
        Me.lblDownloadText.Size = New System.Drawing.Size(438, 104)
        Me.lblDownloadText.TabIndex = 3
        Me.lblDownloadText.Text = "You can install the update now or you can save it to your computer to install late" & _
            "r." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you install the u" & _
            "pdate now, [PGM] will be closed automatically so the update can automatically ins" & _
            "tall."
        '
        'wizDownloadStatus
        '
        Me.wizDownloadStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizDownloadStatus.AntiAlias = False
        Me.wizDownloadStatus.BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizDownloadStatus.Controls.Add(Me.GroupBox1)
        Me.wizDownloadStatus.Location = New System.Drawing.Point(7, 72)
        Me.wizDownloadStatus.Name = "wizDownloadStatus"
        Me.wizDownloadStatus.PageDescription = "Please wait, the download may take some time"
        Me.wizDownloadStatus.PageTitle = "Downloading Update(s)..."
        Me.wizDownloadStatus.Size = New System.Drawing.Size(448, 250)
        Me.wizDownloadStatus.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnStopDownload)
        Me.GroupBox1.Controls.Add(Me.pbDownload)
        Me.GroupBox1.Controls.Add(Me.lblDownloadTimeLeft)
        Me.GroupBox1.Controls.Add(Me.lblDownloadBytes)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(417, 126)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Download Progress"
        '
        'btnStopDownload
        '
        Me.btnStopDownload.Location = New System.Drawing.Point(299, 87)
        Me.btnStopDownload.Name = "btnStopDownload"
        Me.btnStopDownload.Size = New System.Drawing.Size(101, 23)
        Me.btnStopDownload.TabIndex = 2
        Me.btnStopDownload.Text = "Stop Download"
        Me.btnStopDownload.UseVisualStyleBackColor = True
        '
        'pbDownload
        '
        Me.pbDownload.Location = New System.Drawing.Point(18, 55)
        Me.pbDownload.Name = "pbDownload"
        Me.pbDownload.Size = New System.Drawing.Size(382, 19)
        Me.pbDownload.TabIndex = 1
        '
        'lblDownloadTimeLeft
        '
        Me.lblDownloadTimeLeft.AutoSize = True
        Me.lblDownloadTimeLeft.Location = New System.Drawing.Point(15, 92)
        Me.lblDownloadTimeLeft.Name = "lblDownloadTimeLeft"
        Me.lblDownloadTimeLeft.Size = New System.Drawing.Size(132, 13)
        Me.lblDownloadTimeLeft.TabIndex = 0
        Me.lblDownloadTimeLeft.Text = "Time remaining: HH:mm:ss"
        Me.lblDownloadTimeLeft.Visible = False
        '
        'lblDownloadBytes
        '
        Me.lblDownloadBytes.AutoSize = True
        Me.lblDownloadBytes.Location = New System.Drawing.Point(15, 27)
        Me.lblDownloadBytes.Name = "lblDownloadBytes"
        Me.lblDownloadBytes.Size = New System.Drawing.Size(185, 13)
        Me.lblDownloadBytes.TabIndex = 0
        Me.lblDownloadBytes.Text = "Downloaded [CURRENT] of [TOTAL]"
        '
        'wizDownloadComplete
        '
        Me.wizDownloadComplete.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizDownloadComplete.AntiAlias = False
        Me.wizDownloadComplete.BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizDownloadComplete.CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizDownloadComplete.Controls.Add(Me.btnInstallUpdate)
        Me.wizDownloadComplete.Controls.Add(Me.GroupBox2)
        Me.wizDownloadComplete.Controls.Add(Me.lblDownloadCompleteText)
        Me.wizDownloadComplete.Location = New System.Drawing.Point(7, 72)
        Me.wizDownloadComplete.Name = "wizDownloadComplete"
        Me.wizDownloadComplete.NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[False]
        Me.wizDownloadComplete.PageTitle = "Download Complete"
        Me.wizDownloadComplete.Size = New System.Drawing.Size(448, 250)
        Me.wizDownloadComplete.TabIndex = 11
        '
        'btnInstallUpdate
        '
        Me.btnInstallUpdate.Location = New System.Drawing.Point(171, 211)
        Me.btnInstallUpdate.Name = "btnInstallUpdate"
        Me.btnInstallUpdate.Size = New System.Drawing.Size(101, 23)
        Me.btnInstallUpdate.TabIndex = 2
        Me.btnInstallUpdate.Text = "Install Update"
        Me.btnInstallUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblInstallProgress)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 94)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 99)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Installation Progress"
        '
        'lblInstallProgress
        '
        Me.lblInstallProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblInstallProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstallProgress.Location = New System.Drawing.Point(16, 26)
        Me.lblInstallProgress.Name = "lblInstallProgress"
        Me.lblInstallProgress.Size = New System.Drawing.Size(395, 61)
        Me.lblInstallProgress.TabIndex = 8
        Me.lblInstallProgress.Text = "The update has been saved and is ready to Install."
        '
        'lblDownloadCompleteText
        '
        Me.lblDownloadCompleteText.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadCompleteText.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblDownloadCompleteText.Location = New System.Drawing.Point(3, 0)
        Me.lblDownloadCompleteText.Name = "lblDownloadCompleteText"
        Me.lblDownloadCompleteText.Size = New System.Drawing.Size(438, 104)
        Me.lblDownloadCompleteText.TabIndex = 7
        Me.lblDownloadCompleteText.Text = "Thank you for using the [PGM] online live update utility, the download has comple" & _
            "ted."
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "logo.ico")
        '
        'frmChkUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 380)
        Me.ControlBox = False
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChkUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "[PGM] Online Live Update Utility"
        Me.Wizard1.ResumeLayout(False)
        Me.wizWelcomePage.ResumeLayout(False)
        Me.wizCheckUpdates.ResumeLayout(False)
        Me.wizCheckUpdates.PerformLayout()
        Me.pnlUpdateNotes.ResumeLayout(False)
        Me.pnlUpdateIsAvailable.ResumeLayout(False)
        Me.wizPrepareForDownload.ResumeLayout(False)
        Me.gbSave.ResumeLayout(False)
        Me.gbSave.PerformLayout()
        Me.wizDownloadStatus.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.wizDownloadComplete.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents wizWelcomePage As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblIntroTitle As System.Windows.Forms.Label
    Friend WithEvents lblIntroText As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents wizCheckUpdates As DevComponents.DotNetBar.WizardPage
    Friend WithEvents pnlUpdateIsAvailable As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlUpdateNotes As System.Windows.Forms.Panel
    Friend WithEvents lblUpdateNotes As System.Windows.Forms.Label
    Friend WithEvents wizPrepareForDownload As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblUpdateNotesTitle As System.Windows.Forms.Label
    Friend WithEvents gbSave As System.Windows.Forms.GroupBox
    Friend WithEvents lblDownloadText As System.Windows.Forms.Label
    Friend WithEvents lblSaveUpdate As System.Windows.Forms.Label
    Friend WithEvents rbDownloadOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbInstall As System.Windows.Forms.RadioButton
    Friend WithEvents txtSaveUpdateLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveLocation As System.Windows.Forms.Button
    Friend WithEvents wizDownloadStatus As DevComponents.DotNetBar.WizardPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStopDownload As System.Windows.Forms.Button
    Friend WithEvents pbDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadTimeLeft As System.Windows.Forms.Label
    Friend WithEvents lblDownloadBytes As System.Windows.Forms.Label
    Friend WithEvents wizDownloadComplete As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblDownloadCompleteText As System.Windows.Forms.Label
    Friend WithEvents btnInstallUpdate As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInstallProgress As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
