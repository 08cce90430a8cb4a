' Stand-in for the Wizard control of DevComponents' DotNetBar, a commercial library that no registry serves.
' It holds only the members that bravavex's wizard form uses: one page at a time, a header with the shown
' page's title and description, and a footer with Back, Next, Finish and Cancel buttons.

Public Enum eWizardButtonState
    [Default]
    [True]
    [False]
End Enum

Public Enum eStyleBorderType
    None
    Etched
End Enum

Public Enum eStyleTextAlignment
    Near
    Center
End Enum

Public Enum eColorSchemePart
    None
    PanelText
End Enum

Public Enum eStyleBackgroundImage
    None
    TopLeft
End Enum

' The look of the header, the footer or a page; the wizard paints BackColor and BackgroundImage.
Public Class WizardStyle
    Public Property BackColor As Color
    Public Property BackColorGradientAngle As Integer
    Public Property BackgroundImage As Image
    Public Property BackgroundImagePosition As eStyleBackgroundImage
    ''' <summary>
    ''' Border, gradient, text-alignment and colour-scheme settings are stored but never drawn in
    ''' this stub, and HeaderStyle and FooterStyle give only their BackColor, whereas DotNetBar's
    ''' wizard draws these style settings.
    ''' </summary>
    Public Property BorderBottom As eStyleBorderType
    Public Property BorderTop As eStyleBorderType
    Public Property BorderBottomWidth As Integer
    Public Property BorderLeftWidth As Integer
    Public Property BorderRightWidth As Integer
    Public Property BorderTopWidth As Integer
    Public Property BorderColor As Color
    Public Property BorderTopColor As Color
    Public Property TextAlignment As eStyleTextAlignment
    Public Property TextColorSchemePart As eColorSchemePart
End Class

Public Class WizardPageChangeEventArgs
    Inherits EventArgs
End Class

Public Class WizardPage
    Inherits Panel

    Private BackState, NextState, CancelState, FinishState As eWizardButtonState

    Public Property AntiAlias As Boolean
    Public Property InteriorPage As Boolean = True
    Public Property PageTitle As String = ""
    Public Property PageDescription As String = ""
    Public ReadOnly Property Style As New WizardStyle

    Public Property BackButtonVisible As eWizardButtonState
        Get
            Return BackState
        End Get
        Set(ByVal value As eWizardButtonState)
            BackState = value : ButtonsChanged()
        End Set
    End Property

    Public Property NextButtonVisible As eWizardButtonState
        Get
            Return NextState
        End Get
        Set(ByVal value As eWizardButtonState)
            NextState = value : ButtonsChanged()
        End Set
    End Property

    Public Property CancelButtonVisible As eWizardButtonState
        Get
            Return CancelState
        End Get
        Set(ByVal value As eWizardButtonState)
            CancelState = value : ButtonsChanged()
        End Set
    End Property

    Public Property FinishButtonEnabled As eWizardButtonState
        Get
            Return FinishState
        End Get
        Set(ByVal value As eWizardButtonState)
            FinishState = value : ButtonsChanged()
        End Set
    End Property

    ' A change on the shown page takes effect at once
    Private Sub ButtonsChanged()
        Dim Owner As Wizard = TryCast(Parent, Wizard)
        If Owner IsNot Nothing Then Owner.UpdateButtons()
    End Sub
End Class

Public Class WizardPageCollection
    Inherits List(Of WizardPage)

    Private ReadOnly Owner As Wizard

    Public Sub New(ByVal Owner As Wizard)
        Me.Owner = Owner
    End Sub

    Public Overloads Sub AddRange(ByVal Pages As WizardPage())
        MyBase.AddRange(Pages)
        Owner.AddPages(Pages)
    End Sub
End Class

Public Class Wizard
    Inherits UserControl

    Public Event NextButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event CancelButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event FinishButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event WizardPageChanged(ByVal sender As Object, ByVal e As WizardPageChangeEventArgs)

    Public ReadOnly Property FooterStyle As New WizardStyle
    Public ReadOnly Property HeaderStyle As New WizardStyle
    ''' <summary>
    ''' Stored only: this stub has no Help button, so the value changes nothing, while DotNetBar's
    ''' wizard shows or hides its Help button by this property.
    ''' </summary>
    Public Property HelpButtonVisible As Boolean = True
    Public Property LicenseKey As String
    Public ReadOnly Property WizardPages As WizardPageCollection

    Private ReadOnly Header As New Panel With {.Dock = DockStyle.Top, .Height = 66}
    Private ReadOnly Title As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Private ReadOnly Description As New Label With {.Location = New Point(24, 38), .AutoSize = True}
    Private ReadOnly Footer As New Panel With {.Dock = DockStyle.Bottom, .Height = 46}
    Private ReadOnly BackButton As New Button With {.Text = "< Back"}
    Private ReadOnly NextButton As New Button With {.Text = "Next >"}
    Private ReadOnly FinishButton As New Button With {.Text = "Finish"}
    Private ReadOnly CancelButton As New Button With {.Text = "Cancel"}
    Private Selected As WizardPage

    Public Sub New()
        WizardPages = New WizardPageCollection(Me)
        Header.Controls.AddRange({Title, Description})
        Footer.Controls.AddRange({BackButton, NextButton, FinishButton, CancelButton})
        Controls.AddRange({Header, Footer})
        AddHandler BackButton.Click, Sub() SelectedPage = WizardPages(WizardPages.IndexOf(Selected) - 1)
        AddHandler NextButton.Click, AddressOf NextClicked
        AddHandler FinishButton.Click, Sub() RaiseEvent FinishButtonClick(Me, New CancelEventArgs)
        AddHandler CancelButton.Click, Sub() RaiseEvent CancelButtonClick(Me, New CancelEventArgs)
    End Sub

    Public Property HeaderCaptionFont As Font
        Get
            Return Title.Font
        End Get
        Set(ByVal value As Font)
            Title.Font = value
        End Set
    End Property

    Public Property FinishButtonTabIndex As Integer
        Get
            Return FinishButton.TabIndex
        End Get
        Set(ByVal value As Integer)
            FinishButton.TabIndex = value
        End Set
    End Property

    ' Showing a page raises WizardPageChanged
    Public Property SelectedPage As WizardPage
        Get
            Return Selected
        End Get
        Set(ByVal value As WizardPage)
            ShowPage(value)
            RaiseEvent WizardPageChanged(Me, New WizardPageChangeEventArgs)
        End Set
    End Property

    Public Sub NavigateNext()
        Dim Index As Integer = WizardPages.IndexOf(Selected) + 1
        If Index < WizardPages.Count Then SelectedPage = WizardPages(Index)
    End Sub

    Friend Sub AddPages(ByVal Pages As WizardPage())
        For Each Page In Pages
            Page.Visible = False
            Controls.Add(Page)
        Next
        If Selected Is Nothing Then ShowPage(WizardPages(0))
    End Sub

    Private Sub NextClicked()
        Dim e As New CancelEventArgs
        RaiseEvent NextButtonClick(Me, e)
        If Not e.Cancel Then NavigateNext()
    End Sub

    Private Sub ShowPage(ByVal Page As WizardPage)
        Selected = Page
        For Each Other In WizardPages
            Other.Visible = Other Is Page
        Next
        Header.Visible = Page.InteriorPage
        Header.BackColor = HeaderStyle.BackColor
        Footer.BackColor = FooterStyle.BackColor
        Title.Text = Page.PageTitle
        Description.Text = Page.PageDescription
        If Not Page.InteriorPage Then
            Page.BackColor = Page.Style.BackColor
            Page.BackgroundImage = Page.Style.BackgroundImage
            Page.BackgroundImageLayout = ImageLayout.None
        End If
        Page.BringToFront()
        UpdateButtons()
    End Sub

    ' A button whose state is False is hidden; by default Back is enabled after the first page, Next
    ' before the last and Finish on the last
    Friend Sub UpdateButtons()
        If Selected Is Nothing Then Exit Sub
        Dim Index As Integer = WizardPages.IndexOf(Selected)
        Dim Last As Boolean = Index = WizardPages.Count - 1
        BackButton.Visible = Selected.BackButtonVisible <> eWizardButtonState.[False]
        BackButton.Enabled = Index > 0
        NextButton.Visible = Selected.NextButtonVisible <> eWizardButtonState.[False]
        NextButton.Enabled = Not Last
        FinishButton.Enabled = If(Selected.FinishButtonEnabled = eWizardButtonState.[Default], Last, Selected.FinishButtonEnabled = eWizardButtonState.[True])
        CancelButton.Visible = Selected.CancelButtonVisible <> eWizardButtonState.[False]
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim FromRight As Integer() = {336, 261, 172, 87}
        For i = 0 To 3
            Footer.Controls(i).SetBounds(Width - FromRight(i), 12, 75, 23)
        Next
    End Sub
End Class
