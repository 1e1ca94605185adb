' Hosts a list form as an MDI child inside a ribbon window and routes ribbon clicks to save,
' delete, refresh, print and export actions. A constructor builds the toolbar. A ShowForm or
' ShowFormAsync overload then creates the list form through CreateListForm, loads it, makes this
' window an MDI container and shows it. The Load event then runs FormLoad, which embeds the list
' form and positions the window. m_frmList is the shared state behind almost every member, so one
' of the ShowForm overloads must run before the form is used. Overridable hooks let derived forms
' replace list creation, deleting, refreshing, saving, grid layout setup and handling of
' unrecognised ribbon tools.
Option Explicit On
Option Strict On

Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.DockManager
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.Windows.Forms
Imports System.Data
Imports Unique.Utilities
Imports System.Windows.Forms.Form
Imports Unique.CAIRS.Common.ExportBase.UniqueExportBase
''' <summary>
''' Implements IUniqueToolbarProvider so the dock layout manager can read the ribbon settings and
''' ask this window to load or save its layouts.
''' </summary>
Public Class FrmGenericListMain
    Implements IUniqueToolbarProvider

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Relayed from the list form's own TreeControllerCreated event, so listeners can subscribe
    ''' here without reaching into m_frmList.
    ''' </summary>
    Public Event TreeControllerCreated(ByVal treeController As UniqueGridTreeController)
    ''' <summary>
    ''' Handles Custom UI Actions in derived classes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    End Sub

    ''' <summary>
    ''' Declared WithEvents so m_frmList_TreeControllerCreated receives the list form's event. It
    ''' stays Nothing until a ShowForm or ShowFormAsync overload assigns it.
    ''' </summary>
    Protected WithEvents m_frmList As FrmGenericListDetails
    ''' <summary>
    ''' Passed to CreateListForm and used for the window icon. It may be Nothing, as NewReportView
    ''' shows.
    ''' </summary>
    Private m_actionSet As UniqueActionSet
    ''' <summary>
    ''' Declared WithEvents so UltraToolbarsManager1_ToolClick receives ribbon clicks.
    ''' </summary>
    Protected WithEvents m_Toolbar As UltraToolbar
    ''' <summary>
    ''' Invoked after each successful SaveAll. It stays Nothing when the two-argument constructor is
    ''' used.
    ''' </summary>
    Protected m_callBack As FrmGenericEditMain.Callback

    ''' <summary>
    ''' Runs the private constructor first so InitializeComponent has set Me.Text before it becomes
    ''' the ribbon caption. It sets HideDefaultSaveAndNewAction on the settings object the caller
    ''' passed in, so the caller's instance is changed too.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal settings As UltraToolbar.ToolHelper, ByVal p_actionSet As UniqueActionSet)
        Me.New()
        m_callBack = p_callBack
        m_actionSet = p_actionSet

        settings.HideDefaultSaveAndNewAction = True
        m_Toolbar = New UltraToolbar(Me, settings)
        m_Toolbar.SettingsToolHelper.UltraToolbarsManager1.Ribbon.Caption = Me.Text
        ' The icon is replaced only when there is an action set that has a banner image. Otherwise
        ' the designer icon stays.
        If p_actionSet IsNot Nothing AndAlso p_actionSet.ImageForBanner IsNot Nothing Then
            Me.Icon = UI.Utilities.IconHelper.GetIcon(p_actionSet.ImageForBanner)
        End If

    End Sub

    ''' <summary>
    ''' Without a callback, SaveAll_CallbackAfterSave does nothing after a save.
    ''' </summary>
    Public Sub New(ByVal settings As UltraToolbar.ToolHelper, ByVal p_actionSet As UniqueActionSet)
        Me.New(Nothing, settings, p_actionSet)
    End Sub

    ''' <summary>
    ''' Private so that every instance goes through a constructor that also builds m_Toolbar.
    ''' ToolClick, ShowList and the ToolHelper property all depend on it.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Private, so only code inside this class can subscribe. NewReportView uses it to adjust
    ''' report list forms.
    ''' </summary>
    Private Event ListFormCreated(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raises ListFormCreated before returning, so subscribers can change the form before any data
    ''' is loaded. An override that does not call this base method never raises the event.
    ''' </summary>
    Protected Overridable Function CreateListForm(ByVal p_actionSet As UniqueActionSet) As FrmGenericListDetails
        Dim detailsForm As New FrmGenericListDetails(p_actionSet, True, True)
        RaiseEvent ListFormCreated(detailsForm, EventArgs.Empty)
        Return detailsForm
    End Function

    ''' <summary>
    ''' The result is ignored by the ribbon handler, so any message about a failed delete has to
    ''' come from the list form.
    ''' </summary>
    Protected Overridable Function Delete() As Boolean
        Return m_frmList.DeleteSelectedRecord()
    End Function

    ''' <summary>
    ''' Read from the toolbar settings and copied onto the list form in ShowList.
    ''' </summary>
    Public ReadOnly Property FormDisplayOption() As Long
        Get
            Return (m_Toolbar.SettingsToolHelper.FormDisplayOptions)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns early when no ShowForm overload created a list form, so the window simply shows
    ''' empty. Otherwise the list is embedded before the window is positioned relative to the main
    ''' form.
    ''' </summary>
    Protected Overridable Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_frmList Is Nothing Then
            Return
        End If
        ShowList()
        Main.PositionToMainForm(Me, True)
    End Sub

    ''' <summary>
    ''' Detaches the handler that ShowForm(Guid) attached. RemoveHandler with a new delegate to the
    ''' same method matches the one that was added. On Error Resume Next suppresses any error raised
    ''' while doing this.
    ''' </summary>
    Private Sub FrmGenericListMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        If (m_frmList.GridControl1.UltraGrid Is Nothing) Then
            Return
        End If
        RemoveHandler m_frmList.GridControl1.UltraGrid.InitializeLayout, New Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(AddressOf InitializeGridLayout)

    End Sub

    'Note:  All data entry forms will used the FormClosing event to prompt the
    'user to save data changes before closing the form.  (i.e. yes, no, or cancel)
    Private Sub FrmGenericListMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' HasChanges is overridable, so derived forms decide what counts as unsaved. With no list
        ' form, the window closes without asking.
        If m_frmList IsNot Nothing AndAlso HasChanges = True Then

            Dim response As DialogResult = DisplayMessage.Show("Save changes before closing?", "Save changes notification", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            Select Case response

                Case DialogResult.Cancel
                    ' Cancel keeps the window open with its edits intact.
                    e.Cancel = True

                Case DialogResult.Yes
                    'Save changes before closing
                    'If the save fails for any reason then cancel the close
                    If SaveAll(False) = False Then
                        ' SaveAll is called with False because a close is already under way. A
                        ' failed save cancels the close instead of losing the edits.
                        e.Cancel = True
                    End If

                Case DialogResult.No
                    'do nothing
            End Select


        End If

    End Sub

    Private Sub FrmGenericListMain_Load(pSender As Object, pE As EventArgs) Handles Me.Load
        FormLoad(pSender, pE)
    End Sub

    ''' <summary>
    ''' Assumes m_frmList exists. FormClosing checks this before calling it, but RefreshForm does
    ''' not.
    ''' </summary>
    Protected Overridable Function HasChanges() As Boolean
        Return m_frmList.HasChanges
    End Function

    ''' <summary>
    ''' Returns False only when the save or the reload fails, and True when the user cancels. With
    ''' no changes there is no prompt, and the method goes straight to a reload, as if the user had
    ''' answered No.
    ''' </summary>
    Protected Overridable Function RefreshForm() As Boolean

        'Determine if we need to save changes first (data can be refreshed from the DB without losing changes,
        'so we will give them the choice to save their changes before refreshing)
        Dim saveChanges As DialogResult
        If HasChanges() Then
            saveChanges = DisplayMessage.Show("Do you want to attempt to save your current changes before " & _
                                    "you refresh this record?", _
                                    "Refresh", _
                                    MessageBoxButtons.YesNoCancel, _
                                    MessageBoxIcon.Question)
        Else
            saveChanges = DialogResult.No
        End If

        Select Case saveChanges
            Case DialogResult.Yes
                If SaveAll(False) Then
                    'If save succeeds, continue refreshing
                    Return RefreshForm_ReloadData()
                Else
                    'Failed to save, do not reload data
                    Call RefreshForm_ShowSaveDataError()
                    Return False
                End If

            Case DialogResult.No
                'If skipping save changes, refresh the record (revert to original data)
                Return RefreshForm_ReloadData()

            Case Else 'DialogResult.Cancel
                'If user cancels, we are done
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Unsaved edits are discarded when the list form reloads. The error message lives in an
    ''' overridable method so derived forms can change its wording.
    ''' </summary>
    Protected Overridable Function RefreshForm_ReloadData() As Boolean
        If m_frmList.ReloadData() = False Then
            'Failed to reload data
            Call RefreshForm_ShowReloadFailError()
            Return False
        Else
            'If everything succeeds, return true
            Return True
        End If
    End Function

    Protected Overridable Sub RefreshForm_ShowReloadFailError()
        DisplayMessage.ShowMessage("Failed to reload data on primary form.", MsgBoxStyle.Information)
    End Sub

    Protected Overridable Sub RefreshForm_ShowSaveDataError()
        DisplayMessage.ShowMessage("Failed to save data.  The data must be saved before refreshing the record.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Example: with closeAfterSave True and a successful save, the callback runs and then Close
    ''' raises FormClosing. That handler prompts again only if HasChanges still reports changes. A
    ''' failed save returns False with no message from this method.
    ''' </summary>
    Protected Overridable Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If SaveStandardDataForm(m_frmList) = True Then
            'when we save all, also update the history list
            SaveAll_CallbackAfterSave()

            If closeAfterSave = True Then
                Me.Close()
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Overridable so derived forms can add post-save work or suppress the callback.
    ''' </summary>
    Protected Overridable Sub SaveAll_CallbackAfterSave()
        If (Me.m_callBack IsNot Nothing) Then
            Me.m_callBack.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' A Nothing form or one without changes counts as success. So SaveAll still invokes the
    ''' callback and can close even when nothing was written.
    ''' </summary>
    Protected Function SaveStandardDataForm(ByVal standardDataForm As IStandardDataForm) As Boolean
        If (standardDataForm Is Nothing) Then
            Return True
        End If
        If (Not standardDataForm.HasChanges) Then
            Return True
        End If
        Return standardDataForm.SaveData
    End Function

    ''' <summary>
    ''' Guid.Empty is passed to the list form's LoadData as the parent key.
    ''' </summary>
    Public Overridable Function ShowForm() As Boolean
        Return ShowForm(Guid.Empty)
    End Function

    Public Overridable Function ShowForm(ByVal parentGuid As Guid) As Boolean

        'Create the list form and set its form display options
        m_frmList = CreateListForm(m_actionSet)
        ' Attached before LoadData so that InitializeLayout events raised while the grid loads
        ' reach DoInitialize. Only this overload attaches it, so DoInitialize runs only for
        ' windows opened through ShowForm() or ShowForm(Guid).
        AddHandler m_frmList.GridControl1.UltraGrid.InitializeLayout, New Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(AddressOf InitializeGridLayout)

        If m_frmList.LoadData(parentGuid) Then
            ' Must become an MDI container before Show. Load then runs ShowList, which sets
            ' MdiParent = Me, and WinForms rejects a parent that is not an MDI container.
            Me.IsMdiContainer = True
            Me.Show()
            Return True
        Else
            ' On a failed load the window is closed instead of shown, and the caller gets False.
            Me.Close()
            Return False
        End If
    End Function

    Public Overridable Function ShowForm(ByVal customParameters As List(Of UniqueModelStateItem)) As Boolean

        'Create the list form and set its form display options
        m_frmList = CreateListForm(m_actionSet)
        ' Loads with model-state parameters instead of a parent key. The grid layout handler is
        ' not attached here.
        If m_frmList.LoadList(customParameters) Then
            Me.IsMdiContainer = True
            Me.Show()
            Return True
        Else
            Me.Close()
            Return False
        End If

    End Function

    Public Overridable Function ShowForm(ByVal ds As DataSet) As Boolean
        'Create the list form and set its form display options
        m_frmList = CreateListForm(m_actionSet)
        ' Loads from a DataSet the caller has already filled.
        If m_frmList.LoadList(ds) Then
            Me.IsMdiContainer = True
            Me.Show()
            Return True
        Else
            Me.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' This method actually contains all of the logic for ShowFormAsync. While ShowFormAsync() and ShowFormAsync(customParameters As List(Of UniqueModelStateItem)) are currently identical
    ''' in implementation, they cannot be unified because they call differently named methods. The user therefore delegates to different named commands.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub ShowFormAsync()
        'Create the list form and set its form display options
        m_frmList = CreateListForm(m_actionSet)
        ' The window is shown at once without waiting for the load. This overload has no failure
        ' path and no return value.
        m_frmList.LoadListAsync()
        Me.IsMdiContainer = True
        Me.Show()
    End Sub

    ''' <summary>
    ''' This method actually contains all of the logic for ShowFormAsync. While ShowFormAsync() and ShowFormAsync(customParameters As List(Of UniqueModelStateItem)) are currently identical
    ''' in implementation, they cannot be unified because they call differently named methods. The user therefore delegates to different named commands.
    ''' </summary>
    ''' <param name="customParameters"></param>
    ''' <remarks></remarks>
    Public Overridable Sub ShowFormAsync(customParameters As List(Of UniqueModelStateItem))
        'Create the list form and set its form display options
        m_frmList = CreateListForm(m_actionSet)
        ' Same as the parameterless version, but forwards the parameters to the list form's
        ' asynchronous load.
        m_frmList.LoadListAsync(customParameters)
        Me.IsMdiContainer = True
        Me.Show()
    End Sub

    ''' <summary>
    ''' Called from FormLoad after a ShowForm overload has made this window an MDI container. The
    ''' display option must be copied before ShowSubForm shows the list form.
    ''' </summary>
    Protected Overridable Sub ShowList()
        m_frmList.FormDisplayOption = FormDisplayOption
        m_frmList.MdiParent = Me
        ShowSubForm(m_frmList)
        ' Syncs the checked state of the view-details state button only when the settings name
        ' such a tool.
        If m_Toolbar.SettingsToolHelper.ViewDetailsStateToolKey <> String.Empty Then
            m_Toolbar.UpdateToolCheckedValue(m_Toolbar.SettingsToolHelper.ViewDetailsStateToolKey)
        End If
    End Sub

    ''' <summary>
    ''' Exposes the toolbar settings required by IUniqueToolbarProvider. It requires m_Toolbar,
    ''' which both public constructors create.
    ''' </summary>
    Public ReadOnly Property ToolHelper As UltraToolbar.ToolHelper Implements IUniqueToolbarProvider.ToolHelper
        Get
            Return m_Toolbar.SettingsToolHelper
        End Get
    End Property

    ''' <summary>
    ''' The ribbon layout tab is refreshed even when no layout manager is given.
    ''' UpdateRibbonDockLayoutTab handles that case.
    ''' </summary>
    Public Sub LoadDockManagerLayout(ByVal p_layoutManager As LayoutManager) Implements IUniqueToolbarProvider.LoadDockManagerLayout
        If p_layoutManager IsNot Nothing Then
            p_layoutManager.LoadInitialLayout()
        End If
        UpdateRibbonDockLayoutTab(p_layoutManager)
    End Sub

    ''' <summary>
    ''' Stores the current dock layout as the last one used, then refreshes the ribbon layout tab.
    ''' </summary>
    Public Sub SaveDockManagerLayout(ByVal p_layoutManager As LayoutManager) Implements IUniqueToolbarProvider.SaveDockManagerLayout
        If p_layoutManager IsNot Nothing Then
            p_layoutManager.SaveLastLayout()
        End If
        UpdateRibbonDockLayoutTab(p_layoutManager)
    End Sub

    ''' <summary>
    ''' Created lazily on the first call that has a layout manager. Until then, layout tool keys
    ''' fall through to ManageCustomActions.
    ''' </summary>
    Private m_ribbonDockLayoutHelper As ToolbarDockLayoutManager
    Private Sub UpdateRibbonDockLayoutTab(ByVal p_layoutManager As LayoutManager)
        If m_ribbonDockLayoutHelper Is Nothing Then
            ' Before the helper exists, a Nothing layout manager is ignored. After it exists, even
            ' Nothing is passed on to UpdateToolbarWithLayout.
            If p_layoutManager Is Nothing Then Return
            m_ribbonDockLayoutHelper = New ToolbarDockLayoutManager(m_Toolbar, Me)
        End If
        m_ribbonDockLayoutHelper.UpdateToolbarWithLayout(p_layoutManager)
    End Sub

    ''' <summary>
    ''' Dispatches on the tool key. Several keys map to the same action, for example "ExportExcel"
    ''' and "ExportExcelMenu". Return values of SaveAll, Delete and RefreshForm are ignored here.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles m_Toolbar.ToolClick

        ' Starts as "(unknown)" so the error message still names something if reading e.Tool.Key
        ' throws.
        Dim clickedToolName As String = "(unknown)"

        Try
            clickedToolName = e.Tool.Key
            Select Case clickedToolName
                Case "SaveAndClose"
                    SaveAll(True)

                Case "SaveNoClose"
                    SaveAll(False)

                Case "Delete"
                    Delete()

                Case "Close"
                    Me.Close()

                Case "Refresh"
                    RefreshForm()

                Case "PrintMenu"
                    PrintChildDoc.Print()

                Case "Print"
                    SendToPrinter(ExportOption.OneRecord)

                Case "PrintFlat"
                    SendToPrinter(ExportOption.FlatList)

                Case "PrintExpanded"
                    SendToPrinter(ExportOption.ExpandedList)

                Case "PrintPreview"
                    ChildFormPrintPreview()

                Case "PrinterSetup"
                    ChildFormPrintSetup()

                Case "ExportExcel", "ExportExcelMenu"
                    ' Excel offers one-record and flat exports only, while PDF and printing also
                    ' have an expanded list.
                    ExportToExcel(ExportOption.OneRecord)

                Case "ExportExcelFlat"
                    ExportToExcel(ExportOption.FlatList)

                Case "ExportPDF", "ExportPDFMenu"
                    ExportToPDF(ExportOption.OneRecord)

                Case "ExportPDFFlat"
                    ExportToPDF(ExportOption.FlatList)

                Case "ExportPDFExpanded"
                    ExportToPDF(ExportOption.ExpandedList)

                Case "ExportXMLDataKey"
                    ExportToXML()
                Case "ExportTab", "ExportTabTextDataKey" 'ExportTabTextDataKey was set for the Module button in some tool settings.
                    ExportToTabText()

                Case "AddTrainingLink"
                    ShowTrainingAddLinkDialog(m_Toolbar)
                Case Else
                    'See if this is a layout dock button
                    If Me.m_ribbonDockLayoutHelper IsNot Nothing AndAlso Me.m_ribbonDockLayoutHelper.IsDockLayoutRibbonKey(clickedToolName) Then
                        Me.m_ribbonDockLayoutHelper.ManageLayoutToolClicked(clickedToolName)
                    Else
                        Call ManageCustomActions(sender, e)
                    End If
            End Select

        Catch ex As Exception
            ' Any failure in any action is wrapped with the tool key and shown to the user, so no
            ' exception escapes the ribbon event.
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Failed to execute ribbon action, " & clickedToolName, ex))
        End Try

    End Sub

    ''' <summary>
    ''' Each export and print method uses the same pattern. It acts on the active MDI child only if
    ''' that child is a CAIRSDetailsFormBase, shows a message otherwise, and shows any exception to
    ''' the user.
    ''' </summary>
    Private Sub ExportToExcel(ByVal exportOption As ExportOption)
        Try
            Dim activeForm As CAIRSDetailsFormBase = GetActiveChildForm()
            If activeForm Is Nothing Then
                DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
                Exit Sub
            End If
            activeForm.ExportToExcel(exportOption)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Excel, PDF export is reached with all three export options.
    ''' </summary>
    Private Sub ExportToPDF(ByVal exportOption As ExportOption)
        Try
            Dim activeForm As CAIRSDetailsFormBase = GetActiveChildForm()
            If activeForm Is Nothing Then
                DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
                Exit Sub
            End If
            activeForm.ExportToPDF(exportOption)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' XML export takes no export option and exports whatever the active child form provides.
    ''' </summary>
    Private Sub ExportToXML()
        Try
            Dim activeForm As CAIRSDetailsFormBase = GetActiveChildForm()
            If activeForm Is Nothing Then
                DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
                Exit Sub
            End If
            activeForm.ExportToXML()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reached from both "ExportTab" and "ExportTabTextDataKey".
    ''' </summary>
    Private Sub ExportToTabText()
        Try
            Dim activeForm As CAIRSDetailsFormBase = GetActiveChildForm()
            If activeForm Is Nothing Then
                DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
                Exit Sub
            End If
            activeForm.ExportToTabText()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Serves "Print", "PrintFlat" and "PrintExpanded". The message says printing instead of
    ''' exporting.
    ''' </summary>
    Private Sub SendToPrinter(ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption)
        Try
            Dim activeForm As CAIRSDetailsFormBase = GetActiveChildForm()
            If activeForm Is Nothing Then
                DisplayMessage.ShowMessage("The current form does not support printing.", MsgBoxStyle.Information)
                Exit Sub
            End If
            activeForm.SendToPrinter(exportOption)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' TypeOf is False for Nothing, so the method returns Nothing both when no child is active and
    ''' when the active child is another form type.
    ''' </summary>
    Private Function GetActiveChildForm() As CAIRSDetailsFormBase

        Dim activeChildForm As Form = Me.ActiveMdiChild
        If TypeOf activeChildForm Is CAIRSDetailsFormBase Then
            Return CType(activeChildForm, CAIRSDetailsFormBase)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Forwards the tree controller unchanged to subscribers of this form's event.
    ''' </summary>
    Private Sub m_frmList_TreeControllerCreated(ByVal treeController As UniqueGridTreeController) Handles m_frmList.TreeControllerCreated
        RaiseEvent TreeControllerCreated(treeController)
    End Sub

    ''' <summary>
    ''' Kept private and non-overridable so it can be matched by RemoveHandler in FormClosed. The
    ''' real work goes to the overridable DoInitialize.
    ''' </summary>
    Private Sub InitializeGridLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        DoInitialize(sender, e)
    End Sub

    ''' <summary>
    ''' Empty by default. Derived forms override it to set up grid columns and appearance when the
    ''' grid layout initializes.
    ''' </summary>
    Protected Overridable Sub DoInitialize(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        'Do Nothing
    End Sub

    ''' <summary>
    ''' Requires a ShowForm overload to have created the list form first.
    ''' </summary>
    Public ReadOnly Property SearchGuid() As Guid
        Get
            Return m_frmList.SearchGuid
        End Get
    End Property
    ''' <summary>
    ''' DirectCast throws InvalidCastException when the tool is not a StateButtonTool, so callers
    ''' should pass only state buttons.
    ''' </summary>
    Public Function GetStateToolFromTool(tool As Infragistics.Win.UltraWinToolbars.ToolBase) As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Return DirectCast(tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)

    End Function

    ''' <summary>
    ''' Builds a read-only report window by hiding the refresh, delete, save-and-close and
    ''' save-and-new actions. With no action set, the window keeps the designer icon. The handler is
    ''' attached before any ShowForm call, so the list form created later gets its banner text.
    ''' </summary>
    Friend Shared Function NewReportView(ByVal title As String) As FrmGenericListMain
        Dim ultraToolbarSettings As UltraToolbar.ToolHelper =
            New UltraToolbar.ToolHelper(title, 0) With {
                .HideRefreshAction = True,
                .HideDefaultDeleteAction = True,
                .HideDefaultSaveAndCloseAction = True,
                .HideDefaultSaveAndNewAction = True
            }
        Dim result As New FrmGenericListMain(ultraToolbarSettings, Nothing)
        AddHandler result.ListFormCreated, AddressOf OnReportListFormCreated
        Return result
    End Function

    Private Shared Sub OnReportListFormCreated(ByVal sender As Object, ByVal e As EventArgs)
        ' The cast holds because CreateListForm raises the event with the new list form as sender.
        Dim listForm As FrmGenericListDetails = DirectCast(sender, FrmGenericListDetails)
        listForm.GridSearchControl1.BannerLabelText = "Report Results"
    End Sub

End Class
