Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF.Areas.Reporting

''' <summary>
''' The base of the forms that the main menu opens (GroupNavControl, FormClassAndInstance): an
''' MDI child of the main window that lists its actions and views in the menu's action and view
''' groups, runs the action the user picks (DoAction) and changes its view, and reports to the
''' main window what it supports (delete, print, export, reports, new records).
''' </summary>
Partial Public Class CAIRSMenuForm
    Inherits CAIRSBaseForm
    Implements IMenuForm

    Public Enum ExportFormat
        Excel
        PDF
        XML
        TabText
    End Enum

    ''' <summary>
    ''' The display options a menu item gives the forms it opens (DisplayOptionForForm,
    ''' ToolHelper.FormDisplayOptions): ShowAll (0) shows every record and tool.
    ''' </summary>
    Public Enum CommonFormDisplayOptions As Long
        ShowAll = 0
    End Enum

#Region "Construction"

    ''' <summary>The menu item, the navigation control and the display option the form was opened with.</summary>
    Protected m_e As NewCAIRSMenuFormEventArgs
    ''' <summary>The navigation control that opened the form (Nothing when opened directly).</summary>
    Protected m_groupNavControl As GroupNavControl
    Private m_displayOptionForForm As Long
    Private ReadOnly m_menuActions As New Dictionary(Of String, ActionItem)
    Private ReadOnly m_views As New Dictionary(Of String, String)
    Private m_lastSelectedView As String
    Private m_isSetUp As Boolean
    Private m_menuModel As ReportMenuViewModel

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        Me.New()
        m_e = e
        If e IsNot Nothing Then
            m_displayOptionForForm = e.DisplayOptionForForm
            m_groupNavControl = e.NavControl
        End If
    End Sub

#End Region

#Region "Menu, actions and views"

    Public Property DisplayOptionForForm As Long
        Get
            Return m_displayOptionForForm
        End Get
        Set(value As Long)
            m_displayOptionForForm = value
        End Set
    End Property

    ''' <summary>The menu item this form was opened from (Nothing when opened directly).</summary>
    Public ReadOnly Property RelatedMenuItem As Unique.Utilities.Menu.MenuItem
        Get
            If m_e Is Nothing Then Return Nothing
            Return m_e.MenuItem
        End Get
    End Property

    Public ReadOnly Property NavControl As GroupNavControl
        Get
            Return m_groupNavControl
        End Get
    End Property

    ''' <summary>The main window that hosts this form as an MDI child (set when the navigation control docks it).</summary>
    Public Property DockingForm As Form

    ''' <summary>The actions this form lists, by action key, in the order they were set.</summary>
    Public ReadOnly Property MenuActions As Dictionary(Of String, ActionItem)
        Get
            Return m_menuActions
        End Get
    End Property

    ''' <summary>The views this form offers: view key and caption.</summary>
    Public ReadOnly Property Views As Dictionary(Of String, String)
        Get
            Return m_views
        End Get
    End Property

    ''' <summary>The list settings of a list or tree form; a plain menu form has none.</summary>
    Public Overridable ReadOnly Property Settings As CAIRSMenuListForm.MenuListHelper
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>The key of the view shown last (Nothing until a view is chosen).</summary>
    Public Property LastSelectedView As String
        Get
            Return m_lastSelectedView
        End Get
        Protected Set(value As String)
            m_lastSelectedView = value
        End Set
    End Property

    ''' <summary>
    ''' The model of the menu's view and report group for this form; the navigation control shows
    ''' it while this form is active. Its view and report clicks come back to this form.
    ''' </summary>
    Public Property MenuModel As ReportMenuViewModel
        Get
            If m_menuModel Is Nothing Then
                Dim model As New ReportMenuViewModel
                If MetaMenuKey IsNot Nothing Then model.ParentKey = MetaMenuKey
                model.SupportsCustomReporting = (PrimaryRecordSchemaForMetadata IsNot Nothing)
                Me.MenuModel = model
            End If
            Return m_menuModel
        End Get
        Set(value As ReportMenuViewModel)
            If m_menuModel IsNot Nothing Then RemoveHandler m_menuModel.ReportActionClicked, AddressOf MenuModel_ReportActionClicked
            m_menuModel = value
            If m_menuModel IsNot Nothing Then AddHandler m_menuModel.ReportActionClicked, AddressOf MenuModel_ReportActionClicked
        End Set
    End Property

    ''' <summary>The key the form's views and reports are read and kept under: the key of the menu item it was opened from.</summary>
    Protected Overridable ReadOnly Property MetaMenuKey As String
        Get
            If RelatedMenuItem Is Nothing Then Return Nothing
            Return RelatedMenuItem.Key
        End Get
    End Property

    ''' <summary>Brings this menu form to the front of the main window and gives it the keyboard focus.</summary>
    Public Overridable Sub SetFormFocus()
        If Me.IsDisposed Then Exit Sub
        Me.Activate()
        Me.Focus()
    End Sub

#Region "Focus and toggles of the menu panes (main window's keyboard commands)"

    ''' <summary>The navigation panel of the navigation control that opened the form (Nothing when none).</summary>
    Private ReadOnly Property NavPanel As Unique.CAIRS.WPF.Areas.Menu.MenuGroupNavControl
        Get
            If m_groupNavControl Is Nothing Then Return Nothing
            Return m_groupNavControl.MenuGroupNavControl1
        End Get
    End Property

    Public Sub FocusOnNavigation()
        NavPanel?.FocusOnMenuNavigation()
    End Sub

    Public Sub FocusOnActionList()
        NavPanel?.FocusOnActionList()
    End Sub

    Public Sub FocusOnViewList()
        NavPanel?.FocusOnViewList()
    End Sub

    Public Sub ToggleActionList()
        NavPanel?.ToggleActionList()
    End Sub

    Public Sub ToggleViewList()
        NavPanel?.ToggleViewList()
    End Sub

    ''' <summary>The first control of this type on the form (searched through the child controls), Nothing when none.</summary>
    Private Shared Function FindChildControl(ByVal parent As Control, ByVal controlType As Type) As Control
        For Each child As Control In parent.Controls
            If controlType.IsInstanceOfType(child) Then Return child
            Dim found As Control = FindChildControl(child, controlType)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Sub FocusOnCustomReportList()
        TryCast(FindChildControl(Me, GetType(ReportGridControl)), ReportGridControl)?.FocusOnCustomReportList()
    End Sub

    Public Sub FocusOnDefaultViewList()
        TryCast(FindChildControl(Me, GetType(ReportGridControl)), ReportGridControl)?.FocusOnDefaultViewList()
    End Sub

    Public Sub ToggleGlobalReports()
        TryCast(FindChildControl(Me, GetType(ReportGridControl)), ReportGridControl)?.ToggleGlobalReports()
    End Sub

    Public Sub ToggleCustomReports()
        TryCast(FindChildControl(Me, GetType(ReportGridControl)), ReportGridControl)?.ToggleCustomReports()
    End Sub

    Public Sub ToggleDefaultViews()
        TryCast(FindChildControl(Me, GetType(ReportGridControl)), ReportGridControl)?.ToggleDefaultViews()
    End Sub

#End Region

    ''' <summary>A view picked in the menu's view group is shown on this form.</summary>
    Private Sub MenuModel_ReportActionClicked(ByVal sender As Object, ByVal e As ReportActionArgs)
        If (e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateReport OrElse e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.ReturnToPrimary) AndAlso TypeOf Me Is IGlobalReportForm Then
            DirectCast(Me, IGlobalReportForm).ReportActionClicked(sender, e)
            Exit Sub
        End If
        If e.Action <> Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateView OrElse e.View Is Nothing Then Exit Sub
        Try
            ChangeView(e.View.Key)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an action to this form's list; the menu's action group shows it (at once when the form
    ''' is already set up). imageIndex picks the image from GetImageListForActionItems (-1: none);
    ''' customCaption replaces the caption derived from the key. An action the user may not run is
    ''' not listed.
    ''' </summary>
    Protected Sub SetAction(ByVal actionKey As String, ByVal enabled As Boolean, Optional ByVal imageIndex As Integer = -1, Optional ByVal customCaption As String = Nothing)
        If String.IsNullOrEmpty(actionKey) Then Exit Sub
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey) Then Exit Sub

        Dim caption As String = customCaption
        If String.IsNullOrEmpty(caption) Then caption = ActionItem.DeriveActionCaption(actionKey)

        m_menuActions(actionKey) = New ActionItem With {.ActionKey = actionKey, .Text = caption, .Enabled = enabled, .Visible = True, .ImageIndexSmall = imageIndex, .ImageIndexLarge = imageIndex}
        If m_isSetUp AndAlso Not m_listingActions AndAlso NavControl IsNot Nothing Then
            ListActionsInNavBar(New List(Of String) From {actionKey}, False)
        End If
    End Sub
    Private m_listingActions As Boolean

    ''' <summary>Adds a ready-made action (its own caption, state and picture) as SetAction(key, ...) does.</summary>
    Protected Sub SetAction(ByVal item As ActionItem)
        If item Is Nothing OrElse String.IsNullOrEmpty(item.ActionKey) Then Exit Sub
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(item.ActionKey) Then Exit Sub
        If String.IsNullOrEmpty(item.Text) Then item.Text = ActionItem.DeriveActionCaption(item.ActionKey)

        m_menuActions(item.ActionKey) = item
        If m_isSetUp AndAlso Not m_listingActions AndAlso NavControl IsNot Nothing Then
            ListActionsInNavBar(New List(Of String) From {item.ActionKey}, False)
        End If
    End Sub

    ''' <summary>Enables or disables an action set with SetAction.</summary>
    Protected Sub SetActionEnabled(ByVal actionKey As String, ByVal enabled As Boolean)
        Dim item As ActionItem = Nothing
        If Not m_menuActions.TryGetValue(actionKey, item) Then Exit Sub
        item.Enabled = enabled
        If m_isSetUp AndAlso NavControl IsNot Nothing Then ListActionsInNavBar(New List(Of String) From {actionKey}, False)
    End Sub

    ''' <summary>Adds a view to this form's list of views.</summary>
    Protected Sub SetView(ByVal viewKey As String, ByVal caption As String)
        If String.IsNullOrEmpty(viewKey) Then Exit Sub
        If String.IsNullOrEmpty(caption) Then caption = viewKey
        m_views(viewKey) = caption
    End Sub

    ''' <summary>
    ''' Lists this form's actions and views in the menu again: resetActions clears the action group
    ''' first, resetViews the view group (by default the actions are listed anew, the views kept;
    ''' DisplayEditOption False leaves the edit action out). The view group also shows the basic
    ''' and simple views this form offers.
    ''' </summary>
    Protected Sub SetActionsAndViews(Optional ByVal resetActions As Boolean = True, Optional ByVal resetViews As Boolean = False, Optional ByVal DisplayEditOption As Boolean = True)
        ShowEditAction = DisplayEditOption
        If resetActions Then m_menuActions.Clear()
        m_listingActions = True
        Try
            SetDefaultActions()
        Finally
            m_listingActions = False
        End Try
        If NavControl IsNot Nothing Then ListActionsInNavBar(m_menuActions.Keys.ToList, resetActions)

        If resetViews Then m_views.Clear()
        SetViews()
        If NavControl IsNot Nothing Then ListViewsInNavBar(resetViews)
    End Sub

    ' The navigation bar's members are reached only here, so a form opened without the bar never
    ' loads its type (it holds a WPF host, which does not load everywhere).
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Sub ListActionsInNavBar(ByVal actionKeys As List(Of String), ByVal reset As Boolean)
        NavControl.SetActionsGroupNavBar(Me, m_menuActions, actionKeys, reset)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Sub ListViewsInNavBar(ByVal resetViews As Boolean)
        Dim selectedIndex As Integer = -1
        If m_lastSelectedView IsNot Nothing Then selectedIndex = m_views.Keys.ToList.IndexOf(m_lastSelectedView)
        NavControl.SetViewsGroupNavBar(m_views.ToList, resetViews, selectedIndex, IncludeSimpleView, IncludeBasicView, m_lastSelectedView)
    End Sub

    ''' <summary>
    ''' Whether the form lists its edit (open record) action; the last SetActionsAndViews call sets
    ''' it (DisplayEditOption), for the SetDefaultActions it runs.
    ''' </summary>
    Protected Property ShowEditAction As Boolean = True

    ''' <summary>Fills Views (and the menu's view group) by running SetViews.</summary>
    Public Sub DoInvokeSetViews()
        m_views.Clear()
        SetViews()
    End Sub

    ''' <summary>Lists the actions and views when the form is first shown from the menu.</summary>
    Public Sub SetInitialView()
        SetActionsAndViews(True, True)
    End Sub

    ''' <summary>
    ''' Shows the view with this key: the list is grouped by it (DoViewGrouping) and it becomes
    ''' LastSelectedView.
    ''' </summary>
    Public Overridable Sub ChangeView(ByVal viewKey As String)
        m_lastSelectedView = viewKey
        DoViewGrouping(viewKey)
    End Sub

    ''' <summary>
    ''' Groups the form's grid by the column the view names; list and tree forms group their data
    ''' their own way.
    ''' </summary>
    Protected Overridable Sub DoViewGrouping(ByVal columnName As String)
        Dim grid As UltraGrid = GetUltraGrid()
        If grid Is Nothing OrElse grid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        Dim band As UltraGridBand = grid.DisplayLayout.Bands(0)
        band.SortedColumns.Clear()
        If Not String.IsNullOrEmpty(columnName) AndAlso band.Columns.Exists(columnName) Then
            grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            band.SortedColumns.Add(columnName, False, True)
        End If
    End Sub

    ''' <summary>Runs an action picked in the menu: the form's own DoAction, with its errors shown.</summary>
    Public Sub PerformAction(ByVal actionKey As String)
        Try
            DoAction(actionKey)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

#End Region

#Region "Loading"

    ''' <summary>Loads the data and lists the actions: before the form is maximized when LoadDataOnFormLoad.</summary>
    Public Sub SetUpForm()
        If m_isSetUp Then Exit Sub
        m_isSetUp = True
        Me.Cursor = Cursors.WaitCursor
        Try
            LoadData()
            SetActionsAndViews(True, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>The set-up of a form that does not load on form load, run once it is shown.</summary>
    Public Sub PerformInitialLoadAndSetup()
        Me.BackColor = SystemColors.Control
        SetUpForm()
    End Sub

#End Region

#Region "IMenuForm"

    Public Overridable Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean Implements IMenuForm.SetViews
        Return m_views.Count > 0
    End Function

    Public Overridable Function GetUltraGrid() As UltraGrid Implements IMenuForm.GetUltraGrid
        Return Nothing
    End Function

    Public Overridable Function GetImageListForActionItems() As ImageList Implements IMenuForm.GetImageListForActionItems
        Return Nothing
    End Function

    Public Overridable Sub DoAction(ByVal actionKey As String) Implements IMenuForm.DoAction
        DisplayMessage.ShowMessage("The action " & actionKey & " is not available on this form.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>Sets the form's actions with SetAction; a plain menu form has none.</summary>
    Public Overridable Sub SetDefaultActions() Implements IMenuForm.SetDefaultActions
    End Sub

    Public Overridable Sub LoadData() Implements IMenuForm.LoadData
        SetActionsAndViews(False, True)
    End Sub

    ''' <summary>Reloads the data, keeping the view shown.</summary>
    Public Overridable Sub RefreshData() Implements IMenuForm.RefreshData
        LoadData()
        If m_lastSelectedView IsNot Nothing Then DoViewGrouping(m_lastSelectedView)
    End Sub

    Public Overridable ReadOnly Property LoadDataOnFormLoad As Boolean Implements IMenuForm.LoadDataOnFormLoad
        Get
            Return True
        End Get
    End Property

    Public Overridable ReadOnly Property PrintingSupported As Boolean Implements IMenuForm.PrintingSupported
        Get
            Return GetUltraGrid() IsNot Nothing
        End Get
    End Property

#End Region

#Region "What the form supports"

    ''' <summary>Whether the form's data can be exported in this format (the main window's Export tools).</summary>
    Default Public Overridable ReadOnly Property ExportingSupported(ByVal whichFormat As ExportFormat) As Boolean
        Get
            Return GetUltraGrid() IsNot Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property DeleteSupported As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReportSupported As Boolean
        Get
            Return PrimaryRecordSchemaForMetadata IsNot Nothing
        End Get
    End Property

    ''' <summary>Whether the menu's view group offers the "Basic Lookup" view.</summary>
    Public Overridable ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Whether the menu's view group offers the simple list view.</summary>
    Public Overridable ReadOnly Property IncludeSimpleView As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>The schema of the records the form lists, for reports and field metadata (Nothing: none).</summary>
    Public Overridable ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>How the main window's Add New button creates records of this form (none by default).</summary>
    Public Overridable Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper()
    End Function

    Public Overridable Sub DeleteSelectedRecord()
        DisplayMessage.ShowMessage("Records cannot be deleted from this location.", MsgBoxStyle.Information)
    End Sub

#End Region

#Region "Print, export and reports"

    ''' <summary>Prints the form's data, when it supports printing.</summary>
    Public Sub PrintForm()
        If Not PrintingSupported Then
            DisplayMessage.ShowMessage("The current form does not support printing.", MsgBoxStyle.Information)
            Exit Sub
        End If
        PrintForm_DoPrint()
    End Sub

    ''' <summary>Prints the form's grid as it is shown.</summary>
    Protected Overridable Sub PrintForm_DoPrint()
        Dim grid As UltraGrid = GetUltraGrid()
        If grid Is Nothing Then Exit Sub
        Using doc As New System.Drawing.Printing.PrintDocument With {.DocumentName = Me.Text}
            AddHandler doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                          Using bmp As New Bitmap(Math.Max(1, grid.Width), Math.Max(1, grid.Height))
                                              grid.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                                              Dim scale As Double = Math.Min(1.0, Math.Min(e.MarginBounds.Width / bmp.Width, e.MarginBounds.Height / bmp.Height))
                                              e.Graphics.DrawImage(bmp, e.MarginBounds.Left, e.MarginBounds.Top, CInt(bmp.Width * scale), CInt(bmp.Height * scale))
                                          End Using
                                      End Sub
            Using dlg As New PrintDialog With {.Document = doc}
                If dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
            End Using
        End Using
    End Sub

    ''' <summary>Opens the custom report editor for this form's records.</summary>
    Public Overridable Sub ReportCreateNew()
        If Not ReportSupported Then
            DisplayMessage.ShowMessage("Reports cannot be created from this location.", MsgBoxStyle.Information)
            Exit Sub
        End If
        MenuModel.ManageReportActionClicked(Nothing, Unique.CAIRS.WPF.Areas.Reporting.Action.AddReport)
    End Sub

    ''' <summary>Runs the saved report with this key for this form's records.</summary>
    Public Overridable Sub ReportGenerate(ByVal reportKey As String)
        If Not ReportSupported Then
            DisplayMessage.ShowMessage("Reports cannot be created from this location.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim report = MenuModel.FavoriteList.FirstOrDefault(Function(item) item.Key = reportKey)
        If report Is Nothing Then
            DisplayMessage.ShowMessage("The report " & reportKey & " was not found.", MsgBoxStyle.Information)
            Exit Sub
        End If
        MenuModel.ManageReportActionClicked(report, Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateReport)
    End Sub

#End Region

End Class
