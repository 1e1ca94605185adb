' A wizard control that holds a collection of WizardPage controls, shows one of them at a time,
' and places them between a header panel and a button panel. The m_lCurrentItem index is the state
' every routine shares. Collection events, resizes, child add and remove, and the Next and
' Previous buttons all change that index or the collection, then call DisplayCurrentPage.
' DisplayCurrentPage calls CheckState to set the buttons, then lays out and shows the pages. In
' design mode the designer's change and selection services are also told, so the selected
' component follows the page being shown.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing.Printing
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Windows.Forms.Design

<Serializable, ToolBoxBitmap("c:\WizardTemplateToolboxX.bmp"), Designer(GetType(WizardTemplateDesigner), GetType(IDesigner)), ToolboxItem(True)> Public Class WizardTemplate


    ''' <summary>
    ''' Declared WithEvents so the collection's events reach the handlers below; assigning a new
    ''' collection through Pages moves those handlers onto it.
    ''' </summary>
    Private WithEvents m_colPages As New WizardPageCollection
    Dim m_SelectedItem As WizardPage = Nothing
    ''' <summary>
    ''' Index of the page the wizard starts on; CheckState uses it as the lower limit for enabling
    ''' Previous.
    ''' </summary>
    Dim m_lStartItem As Integer
    ''' <summary>
    ''' Index into Pages of the page being shown; CurrentPage, SelectedPane and the layout code all
    ''' read this value.
    ''' </summary>
    Dim m_lCurrentItem As Integer
    Dim m_HeaderPicture As Image
    Dim m_HeaderSmallPicture As Image
    Dim m_HeaderTitle As String = "Setup Wizard"
    Dim m_HeaderSubHeading As String = "Please add a panel"

    ''' <summary>
    ''' Raised only after Next lands on an existing page, and it carries that page.
    ''' </summary>
    Public Event OnMoveNext(ByVal NextWizPanel As WizardPage)
    Public Event CancelClick()
    Public Event FinishClick()

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' ResizeRedraw repaints on every resize, and the combined user-paint and double-buffer
        ' flags below reduce flicker; UpdateStyles applies them.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.ContainerControl, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' On any change to the collection: lay out again, tell the designer the control changed, then
    ''' repaint.
    ''' </summary>
    Private Sub m_colPages_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles m_colPages.Changed
        Try
            Call DisplayCurrentPage()
            Call Me.UpdateDesignTimeComponents()
            Me.Invalidate()
        Catch ex As Exception
            Throw ex
        End Try


    End Sub
    ''' <summary>
    ''' The sender is the page just added; it is put into Controls only if it is not there already,
    ''' so adding it again does not add a second child. In design mode the wizard jumps to the new
    ''' page so it can be edited at once.
    ''' </summary>
    Private Sub m_colPages_Added(ByVal sender As Object) Handles m_colPages.Added
        Try
            If Not (sender Is Nothing) Then
                If Not Me.Controls.Contains(CType(sender, Control)) Then
                    Me.Controls.Add(CType(sender, Control))
                End If
                If Me.DesignMode Then
                    m_lCurrentItem = Me.Pages.IndexOf(CType(sender, WizardPage))
                End If
                DisplayCurrentPage()
            End If
        Catch exp As Exception
            Throw New Exception(exp.Message, exp)
        End Try
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Hides the removed page, takes it out of Controls, and forces an immediate repaint with
    ''' Refresh; errors here are swallowed.
    ''' </summary>
    Private Sub m_colPages_ItemRemoved(ByVal sender As Object, ByVal e As EventArgs) Handles m_colPages.ItemRemoved
        Dim comp As WizardPage = CType(sender, WizardPage)

        Try
            If comp.Visible Then
                comp.Visible = False
            End If
            If Not (comp Is Nothing) Then
                Me.Controls.Remove(comp)
            End If
            Me.Refresh()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing at run time. OnComponentChanged with no member tells the designer the whole
    ''' wizard changed, and the current page is then made the selected component so the property
    ''' grid shows it.
    ''' </summary>
    Friend Sub UpdateDesignTimeComponents()
        If Me.DesignMode Then
            Dim designerChangeService As IComponentChangeService = CType(Me.GetService(GetType(IComponentChangeService)), IComponentChangeService)
            designerChangeService.OnComponentChanged(Me, Nothing, Nothing, Nothing)
            designerChangeService = Nothing
            If Not (SelectedPane Is Nothing) Then
                Dim selectSvr As ISelectionService = CType(Me.GetService(GetType(ISelectionService)), ISelectionService)
                Dim lstComps As New ArrayList
                lstComps.Add(Me.SelectedPane)
                selectSvr.SetSelectedComponents(lstComps)
            End If
        End If
    End Sub
    ''' <summary>
    ''' State changes from pages other than the one shown are ignored here; when such a page becomes
    ''' current, CheckState reads its Has* flags instead.
    ''' </summary>
    Private Sub m_colPages_CancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean) Handles m_colPages.CancelButtonStateChange
        If sender Is Me.CurrentPage Then
            Me.btnCancel.Enabled = bEnabled
        End If
        Me.Invalidate()
    End Sub

    Private Sub m_colPages_FinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean) Handles m_colPages.FinishButtonStateChange
        If sender Is Me.CurrentPage Then
            Me.btnFinish.Enabled = bEnabled
        End If
        Me.Invalidate()
    End Sub

    Private Sub m_colPages_NextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean) Handles m_colPages.NextButtonStateChange
        If sender Is Me.CurrentPage Then
            Me.btnNext.Enabled = bEnabled
        End If
        Me.Invalidate()
    End Sub

    Private Sub m_colPages_PreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean) Handles m_colPages.PreviousButtonStateChange
        If sender Is Me.CurrentPage Then
            Me.btnPrevious.Enabled = bEnabled
        End If
        Me.Invalidate()
    End Sub


#Region " Public Properties "

    <System.ComponentModel.Description("Determines what page you want the Wizard to start at")> _
    Public Property StartItemIndex() As Integer
        Get
            Return m_lStartItem
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to 0..Pages.Count - 1, and it also moves the current page. With 3
            ' pages, 7 is stored as 2.
            m_lStartItem = value
            If m_lStartItem >= Pages.Count Then
                ' Math.Max covers an empty collection: with 0 pages, Count - 1 is -1, so 0 is
                ' stored.
                m_lStartItem = Math.Max(Pages.Count - 1, 0)
            ElseIf m_lStartItem < 0 Then
                m_lStartItem = 0
            End If
            m_lCurrentItem = m_lStartItem
            Call DisplayCurrentPage()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' No separate field backs this; the image lives only as the header panel's background.
    ''' </summary>
    <System.ComponentModel.Description("Sets the Banner image for Interior Pages")> _
    Public Property BannerImage() As Image
        Get
            Return Me.Headerpanel.BackgroundImage
        End Get
        Set(ByVal value As Image)
            Me.Headerpanel.BackgroundImage = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Content visibility makes the designer write out the pages inside the collection instead of
    ''' assigning a new collection.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
       System.ComponentModel.DesignerSerializationVisibility.Content), _
  System.ComponentModel.Description("Wizard page collection")> _
    Public Property Pages() As WizardPageCollection
        Get
            ' IIf evaluates both branches, so each read builds a new collection; when the field is
            ' Nothing, the caller gets an empty collection that is not stored.
            Return CType(IIf(m_colPages Is Nothing, New WizardPageCollection, m_colPages), WizardPageCollection)
        End Get

        Set(ByVal Value As WizardPageCollection)
            m_colPages = Value
            Me.Invalidate()
        End Set


    End Property

    ''' <summary>
    ''' No range check is made here; the result depends on the callers keeping m_lCurrentItem within
    ''' the collection.
    ''' </summary>
    <System.ComponentModel.Description("Returns the viewed page")> _
    Public ReadOnly Property CurrentPage() As WizardPage
        Get
            Return CType(Me.Pages(m_lCurrentItem), WizardPage)
        End Get
    End Property
    ''' <summary>
    ''' The getter returns the same page as CurrentPage. The setter only stores the value in
    ''' m_SelectedItem and repaints, so it does not change which page is shown.
    ''' </summary>
    <DefaultValue(GetType(WizardPage), Nothing)> _
  Friend Property SelectedPane() As WizardPage
        Get
            Return CType(Me.Pages.Item(m_lCurrentItem), WizardPage)
        End Get
        Set(ByVal Value As WizardPage)
            Try
                m_SelectedItem = Value
            Catch exp As Exception
            End Try
            Me.Invalidate()
        End Set
    End Property

#End Region

    Public Sub GotoPage(ByVal Index As Integer)
        Try
            ' An index outside 0..Pages.Count - 1 leaves the current page unchanged. The exception is
            ' caught below, so callers see no error.
            If Index < 0 Or Index >= Me.Pages.Count Then
                Throw New Exception("No panel with that index exists!")
            End If
            m_lCurrentItem = Index
            If m_lCurrentItem >= Me.Pages.Count Then
                m_lCurrentItem = Me.Pages.Count
            ElseIf m_lCurrentItem < 0 Then
                m_lCurrentItem = 0
            End If
            ' Going through DisplayCurrentPage also recomputes the buttons; OnMoveNext is not
            ' raised by this route.
            Call Me.DisplayCurrentPage()
        Catch ex As Exception

        End Try
        Me.Invalidate()

    End Sub


    ''' <summary>
    ''' Sets which buttons are enabled. In design mode Next and Previous are always on so the pages
    ''' can be stepped through, and Cancel and Finish are off. At run time each button follows the
    ''' current page's Has* flag. Previous also needs the index to be past the start page: with a
    ''' start of 2, Previous stays off on page 2 and is allowed on page 3.
    ''' </summary>
    Private Sub CheckState()
        Me.btnPrevious.Enabled = m_lCurrentItem > 0
        If Me.DesignMode Then
            Me.btnNext.Enabled = True
            Me.btnPrevious.Enabled = True
            Me.btnCancel.Enabled = False
            Me.btnFinish.Enabled = False
        Else

            If Me.Pages.Count > 0 Then
                If Not Me.SelectedPane Is Nothing Then
                    Me.btnFinish.Enabled = CType(Me.SelectedPane, WizardPage).HasFinishButton
                    Me.btnNext.Enabled = CType(Me.SelectedPane, WizardPage).HasNextButton
                    Me.btnPrevious.Enabled = CType(Me.SelectedPane, WizardPage).HasPreviousButton
                    Me.btnCancel.Enabled = CType(Me.SelectedPane, WizardPage).HasCancelButton

                    If Me.m_lStartItem > 0 Then
                        Me.btnPrevious.Enabled = Me.m_lCurrentItem > Me.m_lStartItem And CType(Me.SelectedPane, WizardPage).HasPreviousButton
                    Else
                        Me.btnPrevious.Enabled = Me.m_lCurrentItem > 0 And CType(Me.SelectedPane, WizardPage).HasPreviousButton
                    End If

                    ' Every index within the collection passes this test, so Next ends up
                    ' following the page's HasNextButton flag.
                    If Me.btnNext.Enabled Then
                        Me.btnNext.Enabled = Me.m_lCurrentItem <= Me.Pages.Count
                    End If
                Else
                    Me.btnFinish.Enabled = False
                    Me.btnNext.Enabled = False
                    Me.btnPrevious.Enabled = False
                    Me.btnCancel.Enabled = False
                End If
            Else : Me.btnFinish.Enabled = False
                Me.btnNext.Enabled = False
                Me.btnPrevious.Enabled = False
                Me.btnCancel.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any child control being added, including pages the designer creates, triggers a fresh layout
    ''' and repaint.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        Try
            DisplayCurrentPage()
            Me.Invalidate()
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        ' Matches only the exact WizardPage type. If the page being removed is the one shown, the
        ' index steps back one, never below 0: removing page 2 while it is shown displays page 1.
        If e.Control.GetType Is GetType(WizardPage) Then
            If Me.Pages.IndexOf(CType(e.Control, WizardPage)) = m_lCurrentItem Then

                m_lCurrentItem -= 1
                If m_lCurrentItem < 0 Then m_lCurrentItem = 0
                Call DisplayCurrentPage()
            End If

            If Not (Me.FindForm Is Nothing) Then
                Me.FindForm.Controls.Remove(e.Control)
            End If
            Me.Pages.Remove(CType(e.Control, WizardPage))

            ' InitLayout then sets the index to StartItemIndex, so the 0 set here lasts only until
            ' that call.
            If Me.DesignMode Then
                m_lCurrentItem = 0
                Call Me.InitLayout()
            End If
            ' Pumps pending messages so the removal is painted before returning.
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Passes focus straight on to the page being shown.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Not Me.SelectedPane Is Nothing Then
            SelectedPane.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets to the start page and rebuilds the layout and button state; OnControlRemoved also
    ''' calls this in design mode.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        m_lCurrentItem = Me.StartItemIndex
        DisplayCurrentPage()
        CheckState()
        Me.Invalidate()
    End Sub

    Private Sub wizard_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Page sizes are computed from the wizard's own size, so they must be recomputed whenever it
    ''' is resized.
    ''' </summary>
    Private Sub wizard_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        DisplayCurrentPage()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' With 3 pages and the index at 2, the index becomes 3, which fails the test, so it goes back
    ''' to 2 and no event is raised.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        m_lCurrentItem += 1
        If m_lCurrentItem <= Me.Pages.Count - 1 Then
            Call Me.DisplayCurrentPage()
            RaiseEvent OnMoveNext(CType(Me.Pages.Item(m_lCurrentItem), WizardPage))
            Me.Invalidate()
        Else
            m_lCurrentItem = Me.Pages.Count - 1
            Me.Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' From page 0 the index drops to -1 and is put back to 0 without a redisplay; otherwise the
    ''' buttons and layout are refreshed for the earlier page.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        m_lCurrentItem += -1
        If m_lCurrentItem < 0 Then
            m_lCurrentItem = 0
        Else
            If m_lCurrentItem < 0 Then m_lCurrentItem = 0
            Call Me.CheckState()
            Call Me.DisplayCurrentPage()
            Me.Invalidate()
        End If

    End Sub


    ''' <summary>
    ''' Cancel and Finish only raise events; whatever happens next is up to the handlers.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent CancelClick()
        Me.Invalidate()
    End Sub


    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        RaiseEvent FinishClick()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' In design mode a mouse-up runs the button's click handler through PerformClick, so pages can
    ''' also be stepped through on the design surface.
    ''' </summary>
    Private Sub btnPrevious_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrevious.MouseUp
        If Me.DesignMode Then Me.btnPrevious.PerformClick()
    End Sub

    Private Sub btnNext_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNext.MouseUp
        If Me.DesignMode Then
            Me.btnNext.Select()
            Me.btnNext.PerformClick()
        End If
    End Sub

    Private Sub btnNext_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNext.MouseDown
        If Me.DesignMode Then Me.btnNext.Select()
        ' Passes the button's mouse-down on as the wizard's own MouseDown, with coordinates
        ' relative to the button.
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub btnPrevious_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrevious.MouseDown
        If Me.DesignMode Then Me.btnPrevious.Select()
    End Sub

    ''' <summary>
    ''' Sets the buttons first, then sizes every page. With Height 400, a header 60 high and a
    ''' button panel 50 high, an interior page sits at y=60 with height 290, and an exterior page at
    ''' y=0 with height 350. Only the page at m_lCurrentItem is left visible. Errors are swallowed,
    ''' and the function always returns Nothing.
    ''' </summary>
    Friend Function DisplayCurrentPage() As Object
        Try
            CheckState()
            If Me.Pages.Count > 0 Then
                Dim pg As WizardPage
                For Each pg In Me.Pages
                    If pg.PageStyle = PageStyle.eWPS_Exterior Then
                        ' Any exterior page in the collection hides the header during the loop; it
                        ' comes back below only if the current page is interior.
                        Me.Headerpanel.Visible = False
                        pg.Location = New Point(0, 0)
                        pg.Size = New Size(Me.Width, Me.Height - Me.ButtonPanel.Height)

                        pg.BringToFront()
                    Else
                        pg.Location = New Point(0, Me.Headerpanel.Height)
                        pg.Size = New Size(Me.Width, Me.Height - (Me.Headerpanel.Height + Me.ButtonPanel.Height))

                    End If
                    pg.Visible = (m_lCurrentItem = Me.Pages.IndexOf(pg))
                Next

                If Not Me.CurrentPage Is Nothing Then
                    pg = CurrentPage
                    ' The header captions are copied from the current page each time, so they
                    ' follow the page being shown.
                    If pg.PageStyle = PageStyle.eWPS_Interior Then
                        Headerpanel.Visible = True

                        Me.Headerpanel.BringToFront()
                        Me.HeaderCaption.Text = pg.HeaderCaption
                        Me.SubHeaderCaption.Text = pg.SubHeaderCaption

                    End If
                End If
            Else
                ' With no pages, the header is hidden and its captions are cleared.
                Me.Headerpanel.Visible = False
                HeaderCaption.Text = Nothing
                Me.SubHeaderCaption.Text = Nothing
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    Friend Function InternalItemCount() As Integer
        Try
            ' Pages never returns Nothing, so this returns Count; the final 0 is reached only if
            ' that test fails.
            If Not Me.Pages Is Nothing Then
                Return Me.Pages.Count
            End If
        Catch exp As Exception
            Throw exp
        End Try
        Return 0
    End Function

    Private Sub btnNext_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles btnNext.ChangeUICues

    End Sub
End Class
