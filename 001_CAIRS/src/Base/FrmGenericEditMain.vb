
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities

''' <summary>
''' The edit window of one record: a ribbon (UltraToolbar) with save, save and new, delete,
''' refresh, print and export, and the record's details form (CreateDetailsForm, a
''' FrmGenericEditDetails) as its MDI child, which loads and saves the record through the client
''' facade with the window's action keys. Other views of the record (history, related lists) are
''' shown in its place. After a save or delete the window calls back to the list that opened it.
''' </summary>
Partial Public Class FrmGenericEditMain
    Inherits CAIRSMainFormBase
    Implements IUniqueToolbarProvider
    Implements UIHelper.AssignedEquipment.IRelatedInfo

    ''' <summary>Called after the record was saved or deleted (the opening list reloads).</summary>
    Public Delegate Sub Callback()

    Public Const HistoryToolKey As String = "ViewHistory"

    Protected m_callBack As Callback
    Protected m_basicActions As ActionSetBase
    Protected m_deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate
    Protected WithEvents m_Toolbar As UltraToolbar

    ''' <summary>The toolbars manager of the window's ribbon.</summary>
    Public ReadOnly Property ToolBarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
        Get
            Return m_Toolbar?.UltraToolbarsManager1
        End Get
    End Property
    Protected WithEvents m_frmDetails As FrmGenericEditDetails
    Protected m_frmHistory As FrmGenericListDetails
    Protected m_detailRecordGUID As Guid
    ''' <summary>The record the window's record was opened under (Guid.Empty: none), and whether the user may change that reference.</summary>
    Protected m_parentRecordGuid As Guid
    Protected m_allowEditParent As Boolean
    ''' <summary>Closing asks whether to save the changes (False: close without asking).</summary>
    Protected Friend doesSaveChangesPrompt As Boolean = True
    Private m_closingAfterSave As Boolean

#Region "Construction"

    Public Sub New(ByVal p_callBack As Callback, ByVal p_basicActions As ActionSetBase, ByVal settings As UltraToolbar.ToolHelper, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New()
        m_callBack = p_callBack
        m_basicActions = If(p_basicActions, New ActionSetBase)
        m_deleteFunction = deleteFunction
        If settings Is Nothing Then settings = New UltraToolbar.ToolHelper(If(m_basicActions.CustomCaption, String.Empty), 0)
        m_Toolbar = New UltraToolbar(Me, settings)
        Me.IsMdiContainer = True
    End Sub

    Public Sub New(ByVal p_callBack As Callback, ByVal p_basicActions As IActionBasic, ByVal settings As UltraToolbar.ToolHelper, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        Me.New(p_callBack, New ActionSetBase(p_basicActions), settings, deleteFunction)
    End Sub

    Public Sub New(ByVal p_callBack As Callback, ByVal actionKeyInsertBegin As String, ByVal actionKeyInsert As String, ByVal actionKeySelect As String, ByVal actionKeyUpdate As String, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal settings As UltraToolbar.ToolHelper)
        Me.New(p_callBack, New ActionSetBase With {.AddBeginActionKey = actionKeyInsertBegin, .AddActionKey = actionKeyInsert, .SelectActionKey = actionKeySelect, .ModifyActionKey = actionKeyUpdate}, settings, deleteFunction)
    End Sub

    ''' <summary>Adds the History button (the record's change history) to a ribbon group.</summary>
    Public Shared Sub AddHistoryStateButtonTool(ByVal settings As UltraToolbar.ToolHelper)
        settings.AddStateButtonTool(HistoryToolKey, "History", My.Resources.Images.History_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property ToolHelper As UltraToolbar.ToolHelper Implements IUniqueToolbarProvider.ToolHelper
        Get
            Return m_Toolbar.SettingsToolHelper
        End Get
    End Property

    Public ReadOnly Property ToolBar As UltraToolbar
        Get
            Return m_Toolbar
        End Get
    End Property

    Public ReadOnly Property FormDisplayOption As Long
        Get
            Return m_Toolbar.SettingsToolHelper.FormDisplayOptions
        End Get
    End Property

    ''' <summary>The key of the record shown (Guid.Empty for a new record not yet saved).</summary>
    Public ReadOnly Property DetailRecordGUID As Guid
        Get
            If m_frmDetails IsNot Nothing AndAlso m_frmDetails.GuidFieldValue <> Guid.Empty Then Return m_frmDetails.GuidFieldValue
            Return m_detailRecordGUID
        End Get
    End Property

    ''' <summary>The key of the record in the details form.</summary>
    Protected Overridable ReadOnly Property GuidFieldValue As Guid
        Get
            If m_frmDetails Is Nothing Then Return Guid.Empty
            Return m_frmDetails.GuidFieldValue
        End Get
    End Property

    ''' <summary>The details form's display control.</summary>
    Protected ReadOnly Property AMC As AddModifyDisplayControl
        Get
            If m_frmDetails Is Nothing Then Return Nothing
            Return m_frmDetails.amcDetails
        End Get
    End Property

    ''' <summary>The menu item and display option the window was opened for.</summary>
    Public Property MenuProperties As NewCAIRSMenuFormEventArgs

    ''' <summary>The schema key the window's field metadata and reports are kept under.</summary>
    Public Property PrimarySchemaMetadataKey As String

    ''' <summary>The record as the details form loaded it (its model state's "DataSet"); Nothing before it loads.</summary>
    Protected ReadOnly Property DataSetInModel As DataSet
        Get
            If m_frmDetails Is Nothing OrElse m_frmDetails.ModelState Is Nothing Then Return Nothing
            Return m_frmDetails.DataSetInModel
        End Get
    End Property

    ''' <summary>
    ''' Saves a tab's form (a list of related records) when it has changes; False when its save
    ''' failed, which stops the window's save.
    ''' </summary>
    Protected Function SaveStandardDataForm(ByVal frm As IStandardDataForm) As Boolean
        If frm Is Nothing OrElse Not frm.HasChanges Then Return True
        Return frm.SaveData()
    End Function

    ''' <summary>
    ''' As above; with alwaysSave the form is saved even when it reports no changes (a sub form
    ''' whose rows belong to the record just saved).
    ''' </summary>
    Protected Function SaveStandardDataForm(ByVal frm As IStandardDataForm, ByVal alwaysSave As Boolean) As Boolean
        If frm Is Nothing Then Return True
        If Not alwaysSave AndAlso Not frm.HasChanges Then Return True
        Return frm.SaveData()
    End Function

    ''' <summary>
    ''' A field of the record shown, by column name (Nothing before the details are loaded);
    ''' setting it changes the field in the details form.
    ''' </summary>
    Default Public Shadows Property Item(ByVal fieldName As String) As Object
        Get
            If m_frmDetails Is Nothing OrElse m_frmDetails.amcDetails Is Nothing Then Return Nothing
            Return m_frmDetails.CurrentFieldValue(fieldName)
        End Get
        Set(ByVal value As Object)
            If m_frmDetails Is Nothing OrElse m_frmDetails.amcDetails Is Nothing Then Exit Property
            m_frmDetails.CurrentFieldValue(fieldName) = value
        End Set
    End Property

    ''' <summary>A field of the record shown, by its schema field (the column of the field's name).</summary>
    Default Public Shadows Property Item(ByVal field As [Enum]) As Object
        Get
            Return Item(field.ToString)
        End Get
        Set(ByVal value As Object)
            Item(field.ToString) = value
        End Set
    End Property

    ''' <summary>The key of the record in the details form (Guid.Empty for a new record not yet saved).</summary>
    Public ReadOnly Property DetailFormGuidFieldValue As Guid
        Get
            Return GuidFieldValue
        End Get
    End Property

    ''' <summary>True when the record is edited for a work order (WorkOrderGUID or WorkOrderInfo set, or a caller set it).</summary>
    Public Property WorkOrderAttached As Boolean
        Get
            Return m_workOrderAttached OrElse WorkOrderGUID <> Guid.Empty OrElse WorkOrderInfo IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            m_workOrderAttached = value
        End Set
    End Property
    Private m_workOrderAttached As Boolean

    ''' <summary>True when a tab's form (a list of related records) has changes not yet saved.</summary>
    Protected Function StandardDataFormHasChanges(ByVal frm As IStandardDataForm) As Boolean
        Return frm IsNot Nothing AndAlso frm.HasChanges
    End Function

    ''' <summary>
    ''' Fills a popup menu of the ribbon with the records of a list action for the record (one item
    ''' per row, by valueField, then "Manage Items..." with managementAction); menuData is loaded
    ''' when Nothing and handed back for reuse.
    ''' </summary>
    Protected Sub LoadPopupMenuWithChildren(ByVal popupKey As String, ByVal listAction As String, ByVal recordGuid As Guid, ByVal valueField As String, ByVal managementAction As String, ByRef menuData As DataSet)
        ToolHelper.LoadPopupMenuToolWithChildren(popupKey, listAction, recordGuid, valueField, managementAction, menuData)
    End Sub

    ''' <summary>What the window calls back after a save (the list that opened it refreshes).</summary>
    Protected ReadOnly Property CallbackAddress As Callback
        Get
            Return m_callBack
        End Get
    End Property

    ''' <summary>The state (toggle) button a ribbon tool is, to read or set Checked; Nothing for another kind of tool.</summary>
    Protected Function GetStateToolFromTool(ByVal tool As Infragistics.Win.UltraWinToolbars.ToolBase) As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Return TryCast(tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)
    End Function

    ''' <summary>Enables or disables a tool of a ribbon group of the window.</summary>
    Protected Sub EnableToolItemInGroup(ByVal groupName As String, ByVal toolKey As String, ByVal enable As Boolean)
        ToolHelper.EnableToolItemInGroup(groupName, toolKey, enable)
    End Sub

    ''' <summary>Enables or disables a tool of the ribbon group of this name on every tab of the toolbars.</summary>
    Protected Sub EnableToolItemInGroup(ByVal toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal groupName As String, ByVal toolKey As String, ByVal enable As Boolean)
        If toolbarsManager Is Nothing OrElse toolbarsManager.Ribbon Is Nothing Then Exit Sub
        For Each tab As Infragistics.Win.UltraWinToolbars.RibbonTab In toolbarsManager.Ribbon.Tabs
            ToolHelper.EnableToolItemInGroup(tab, groupName, toolKey, enable)
        Next
    End Sub

    ''' <summary>The report menu of the window's record (its favorites and reports), set by the window that opens it.</summary>
    Public Property MenuReportViewModel As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel

    ''' <summary>
    ''' A value the details form's model state holds (e.g. "DataSet", the record as loaded), for
    ''' the forms shown inside this window; Nothing before the details are loaded.
    ''' </summary>
    Public Function FrmDetailsValueInModelState(ByVal key As String) As Object
        If m_frmDetails Is Nothing OrElse m_frmDetails.ModelState Is Nothing Then Return Nothing
        Return m_frmDetails.ModelState.HashTable(key)
    End Function

    ''' <summary>The site of the record this window was opened under (set by the window that opens it).</summary>
    Public Property ParentSiteGUID As Guid

    ''' <summary>
    ''' The TDM to VoIP conversion this window builds a new VoIP set from (set by the conversion
    ''' forms before the window opens; Nothing for an ordinary record).
    ''' </summary>
    Friend Property TdmToVoipDetails As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToVoipBase

    ''' <summary>
    ''' The site chosen on the record being edited, for the records added under it (accounts,
    ''' equipment); a window whose record names no site gives Guid.Empty, and callers then use
    ''' ParentSiteGUID.
    ''' </summary>
    Friend Overridable ReadOnly Property SiteGuidSelected As Guid Implements UIHelper.AssignedEquipment.IRelatedInfo.SiteGuidSelected
        Get
            Return Guid.Empty
        End Get
    End Property

    ''' <summary>The organization chosen on the record being edited (Guid.Empty when its record names none).</summary>
    Friend Overridable ReadOnly Property OrganizationGuidSelected As Guid Implements UIHelper.AssignedEquipment.IRelatedInfo.OrganizationGuidSelected
        Get
            Return Guid.Empty
        End Get
    End Property

    ''' <summary>The subscriber chosen on the record being edited (Guid.Empty when its record names none).</summary>
    Friend Overridable ReadOnly Property SubscriberGuidSelected As Guid Implements UIHelper.AssignedEquipment.IRelatedInfo.SubscriberGuidSelected
        Get
            Return Guid.Empty
        End Get
    End Property

    ''' <summary>The work order the record is edited for (WorkOrderGUID; Guid.Empty: none), for the records added under it.</summary>
    Friend Overridable ReadOnly Property WorkOrderGuidSelected As Guid Implements UIHelper.AssignedEquipment.IRelatedInfo.WorkOrderGuidSelected
        Get
            Return WorkOrderGUID
        End Get
    End Property

    ''' <summary>True while the record has not been saved yet (or no record is loaded).</summary>
    Public ReadOnly Property IsNewRecord As Boolean Implements UIHelper.AssignedEquipment.IRelatedInfo.IsNewRecord
        Get
            Return m_frmDetails Is Nothing OrElse m_frmDetails.IsNewRecord
        End Get
    End Property

    ''' <summary>
    ''' The billing account (and which charges) that charge lines added on the record's account
    ''' tabs are filled from; set by the window that opens this one, or by the account binding.
    ''' </summary>
    Public Property FillAccountingEntryInfo As UIHelper.Account.Binding.FillFromAccountValues Implements UIHelper.AssignedEquipment.IRelatedInfo.FillAccountingEntryInfo

#End Region

#Region "Show"

    ''' <summary>The details form of the record; forms with their own details override it.</summary>
    Protected Overridable Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmGenericEditDetails(m_basicActions, m_deleteFunction)
    End Function

    ''' <summary>Runs once the details form was created, before it loads.</summary>
    Protected Overridable Function CreateDetailsForm_AfterFormCreated(ByVal frmDetails As FrmGenericEditDetails) As FrmGenericEditDetails
        frmDetails.MdiParent = Me
        AddHandler frmDetails.AfterDetailsLoaded, AddressOf AfterDetailsLoaded
        AddHandler frmDetails.AfterDataLoadedAsync, AddressOf AfterDetailsLoadedAsync
        AddHandler frmDetails.UpdateFormCaption, AddressOf UpdatingFormCaption
        AddHandler frmDetails.GridOverrideCellEditMode, AddressOf GridOverrideCellEditModeOnDetailsForm
        Return frmDetails
    End Function

    Private Function EnsureDetailsForm() As FrmGenericEditDetails
        If m_frmDetails Is Nothing OrElse m_frmDetails.IsDisposed Then
            m_frmDetails = CreateDetailsForm_AfterFormCreated(CreateDetailsForm())
            ' A record edited for a work order takes the order's site, building and switch.
            If m_frmDetails.amcDetails IsNot Nothing Then
                m_frmDetails.amcDetails.WorkOrderInfo = WorkOrderInfo
                m_frmDetails.amcDetails.WorkOrderNumber = WorkOrderNumber
                m_frmDetails.amcDetails.WorkOrderGUID = WorkOrderGUID
            End If
        End If
        Return m_frmDetails
    End Function

    ''' <summary>The work order the record is edited for (set before ShowForm; handed to the details form).</summary>
    Public Property WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
    Public Property WorkOrderNumber As String
    Public Property WorkOrderGUID As Guid

    ''' <summary>Opens a new record.</summary>
    Public Overridable Function ShowForm() As Boolean
        Return ShowForm(Guid.Empty)
    End Function

    ''' <summary>Loads the record with this key (Guid.Empty: a new record) and shows the window.</summary>
    Public Overridable Function ShowForm(ByVal detailRecordGuid As Guid) As Boolean
        Return ShowForm(detailRecordGuid, Guid.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Loads the record (or a new one) of a parent record: parentFieldName names the field that
    ''' holds the parent's key; allowEditParent lets the user change it.
    ''' </summary>
    Public Overridable Function ShowForm(ByVal detailRecordGuid As Guid, ByVal parentRecordGuid As Guid, ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        m_detailRecordGUID = detailRecordGuid
        m_parentRecordGuid = parentRecordGuid
        m_allowEditParent = allowEditParent
        If Not ShowForm_LoadData(detailRecordGuid, parentRecordGuid, parentFieldName, allowEditParent) Then
            Me.Close()
            Return False
        End If
        ShowForm_Show()
        Return True
    End Function

    ''' <summary>Loads the record whose field relatedStateItemKey has this value.</summary>
    Public Overridable Function ShowForm(ByVal detailRecordValue As Object, ByVal relatedStateItemKey As String) As Boolean
        If Not ShowForm_LoadData(detailRecordValue, relatedStateItemKey) Then
            Me.Close()
            Return False
        End If
        ShowForm_Show()
        Return True
    End Function

    ''' <summary>Opens a new record.</summary>
    Public Overridable Function ShowAddNewForm() As Boolean
        Return ShowForm(Guid.Empty)
    End Function

    ''' <summary>Opens a new record of a parent record: parentFieldName names the field that takes the parent's key.</summary>
    Public Overridable Function ShowAddNewForm(ByVal parentRecordGuid As Guid, ByVal parentFieldName As String) As Boolean
        Return ShowForm(Guid.Empty, parentRecordGuid, parentFieldName)
    End Function

    Protected Overridable Function ShowForm_LoadData(ByVal detailRecordGuid As Guid, ByVal parentRecordGuid As Guid, ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        Dim frm As FrmGenericEditDetails = EnsureDetailsForm()
        Dim loaded As Boolean
        If detailRecordGuid = Guid.Empty Then
            ' The parent's key and the other default values are set on the new record's row below: the row is loaded before NewRecord returns.
            Dim loadSync As Boolean = frm.ForceLoadSync
            frm.ForceLoadSync = True
            Try
                loaded = frm.NewRecord(parentRecordGuid)
            Finally
                frm.ForceLoadSync = loadSync
            End Try
        Else
            loaded = frm.LoadDetails(detailRecordGuid, parentRecordGuid)
        End If
        If Not loaded Then Return False
        If detailRecordGuid = Guid.Empty Then
            If parentRecordGuid <> Guid.Empty AndAlso Not String.IsNullOrEmpty(parentFieldName) AndAlso frm.amcDetails IsNot Nothing Then
                frm.amcDetails.UpdateReferenceFieldValue(parentFieldName, parentRecordGuid, allowEditParent)
            End If
            ShowForm_SetOtherDefaultFieldValues()
        End If
        Return True
    End Function

    Protected Overridable Function ShowForm_LoadData(ByVal detailRecordValue As Object, ByVal relatedStateItemKey As String) As Boolean
        Return EnsureDetailsForm().LoadDetails(detailRecordValue, relatedStateItemKey)
    End Function

    ''' <summary>Sets the default values of a new record's other fields; forms with such fields override it.</summary>
    Protected Overridable Sub ShowForm_SetOtherDefaultFieldValues()
    End Sub

    Private Sub ShowForm_Show()
        Me.Show()
        Main.PositionToMainForm(Me, True)
        ShowDetails(False)
        ' A record still loading asynchronously gets its after-load steps when the load ends (AfterDetailsLoadedAsync).
        If m_frmDetails Is Nothing OrElse Not m_frmDetails.IsLoadingAsync Then ShowFormAfterDetailsLoadedSuccessfully()
        ListMenuReportsIfAvailable()
        ListFileAttachmentsIfAvailable()
    End Sub

    ''' <summary>Runs after the record was loaded and the window shown.</summary>
    Protected Overridable Sub ShowFormAfterDetailsLoadedSuccessfully()
        Me.BringToFront()
    End Sub

    ''' <summary>The details form's asynchronous load ended: a loaded record gets the after-load steps.</summary>
    Private Sub AfterDetailsLoadedAsync(ByVal sender As Object, ByVal e As AfterDataLoadedAsyncEventArgs)
        If e.Successful Then ShowFormAfterDetailsLoadedSuccessfully()
    End Sub

    ''' <summary>Shows the details form (savePreference: remember the details as the view to open with).</summary>
    Protected Overridable Sub ShowDetails(ByVal savePreference As Boolean)
        If m_frmDetails Is Nothing Then Exit Sub
        ShowSubForm(m_frmDetails)
        m_frmDetails.BringToFront()
        ShowDetails_HighlightDefaultTool()
    End Sub

    ''' <summary>Runs after a form's own ShowDetails showed its details: the details button of the ribbon is checked.</summary>
    Protected Sub AfterShowDetails(ByVal savePreference As Boolean)
        ShowDetails_HighlightDefaultTool()
    End Sub

    ''' <summary>Checks the ribbon's details button (the view the window opens with).</summary>
    Protected Sub ShowDetails_HighlightDefaultTool()
        Dim detailsKey As String = m_Toolbar.SettingsToolHelper.ViewDetailsStateToolKey
        If Not String.IsNullOrEmpty(detailsKey) Then m_Toolbar.UpdateToolCheckedValue(detailsKey)
    End Sub

    ''' <summary>The details button of the ribbon was clicked.</summary>
    Protected Sub ShowDetailsFromRibbon()
        If Not RecordExistsVerification() Then Exit Sub
        ShowDetails(True)
    End Sub

    ''' <summary>Another view of the record could not be shown: the details come back.</summary>
    Protected Sub ShowDetailsAltFormFailed()
        ShowDetails(False)
    End Sub

    ''' <summary>
    ''' A sub form made by CreateAndShowSubForm is loaded with the record, as the windows' other views are
    ''' before they are shown; when that fails the details come back.
    ''' </summary>
    Protected Overrides Function LoadSubForm(ByVal subForm As Form) As Boolean
        Dim dataForm As IStandardReadOnlyDataForm = TryCast(subForm, IStandardReadOnlyDataForm)
        If dataForm Is Nothing Then Return True
        Dim listForm As FrmGenericListDetails = TryCast(subForm, FrmGenericListDetails)
        If listForm IsNot Nothing Then listForm.FormDisplayOption = FormDisplayOption
        If Me.IsMdiContainer Then subForm.MdiParent = Me
        If dataForm.LoadData(GuidFieldValue) Then Return True
        ShowDetailsAltFormFailed()
        Return False
    End Function

    ''' <summary>Shows the history list of the record (its activity log entries) in place of the details.</summary>
    Protected Overridable Sub ShowHistory()
        If Not RecordExistsVerification() Then
            ShowDetailsAltFormFailed()
            Exit Sub
        End If
        If m_frmHistory Is Nothing OrElse m_frmHistory.IsDisposed Then
            m_frmHistory = New FrmActivityLogDetailsByRecord()
            m_frmHistory.MdiParent = Me
            If Not m_frmHistory.LoadList(HistoryCriteria(DetailRecordGUID)) Then
                m_frmHistory.Dispose()
                m_frmHistory = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmHistory)
        m_frmHistory.BringToFront()
    End Sub

    ''' <summary>The criteria of the record's history list: the log entries related to the record (the list holds every record's).</summary>
    Private Shared Function HistoryCriteria(ByVal recordGuid As Guid) As List(Of Unique.Utilities.UniqueModelStateItem)
        Dim search As New Unique.Utilities.Search.Group
        search.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.UserActivityLogRecordDetailList.Fields.RelatedGUID.ToString(), "=", recordGuid, DbType.Guid))
        Return New List(Of Unique.Utilities.UniqueModelStateItem) From {New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", search, DbType.Object)}
    End Function

    ''' <summary>True when the record has been saved; else the user is told to save it first.</summary>
    Protected Overridable Function RecordExistsVerification() As Boolean
        If m_frmDetails IsNot Nothing AndAlso Not m_frmDetails.IsNewRecord Then Return True
        DisplayMessage.ShowMessage("Please save the record first.", MsgBoxStyle.Information)
        Return False
    End Function

    ''' <summary>Runs after the details form loaded the record.</summary>
    Protected Overridable Sub AfterDetailsLoaded(ByVal sender As Object, ByVal e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
        m_detailRecordGUID = e.DetailRecordGuid
    End Sub

    ''' <summary>The details form asks for the window caption to follow the record.</summary>
    Protected Overridable Sub UpdatingFormCaption(ByVal e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        If Not String.IsNullOrEmpty(e.NewCaption) Then Me.Text = ToolHelper.FormCaption & " - " & e.NewCaption
    End Sub

    ''' <summary>Lets the window make a column of the details grid read-only or editable.</summary>
    Protected Overridable Sub GridOverrideCellEditModeOnDetailsForm(ByVal columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)
    End Sub

    Protected Overridable Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs)
        If m_frmDetails IsNot Nothing AndAlso Not m_frmDetails.Visible Then ShowDetails(False)
    End Sub

    Private Sub FrmGenericEditMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Form_Load(sender, e)
    End Sub

#End Region

#Region "Save, delete, refresh"

    ''' <summary>True when the record has changes not yet saved.</summary>
    Friend Overridable Function HasChanges() As Boolean
        Return m_frmDetails IsNot Nothing AndAlso Not m_frmDetails.IsDisposed AndAlso m_frmDetails.HasChanges
    End Function

    ''' <summary>Saves the record; closeAfterSave closes the window after a successful save.</summary>
    Friend Overridable Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If m_frmDetails Is Nothing Then Return False
        If Not m_frmDetails.SaveDetails() Then Return False
        Return SaveAll_AfterSave(closeAfterSave)
    End Function

    ''' <summary>Runs after a successful save: the list is told and, when asked, the window closes.</summary>
    Protected Overridable Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        m_detailRecordGUID = m_frmDetails.GuidFieldValue
        InitCallBack()
        ListFileAttachmentsIfAvailable()
        RaiseFormDataUpdatedEvent(Me)
        If formWillCloseAfterSuccessfulSave Then
            m_closingAfterSave = True
            Me.Close()
        End If
        Return True
    End Function

    ''' <summary>Listens to the data updates of a form the window shows (a tab's list or details form).</summary>
    Protected Sub AddFormUpdatedHandlerForTabForm(ByVal frm As CAIRSBaseForm)
        If frm Is Nothing Then Exit Sub
        RemoveHandler frm.FormDataUpdated, AddressOf SubformDataUpdatedHandler
        AddHandler frm.FormDataUpdated, AddressOf SubformDataUpdatedHandler
    End Sub

    ''' <summary>A form the window shows updated its data: the window tells the forms listening to it.</summary>
    Protected Overridable Sub SubformDataUpdatedHandler(ByVal sender As Object)
        RaiseFormDataUpdatedEvent(Me)
    End Sub

    ''' <summary>
    ''' Saves the record and opens a new one in its place, in this window (loaded before it returns);
    ''' SaveThenNew_AfterNew then runs for the new record.
    ''' </summary>
    Protected Overridable Sub SaveThenNew()
        If Not SaveAll(False) Then Exit Sub
        If Not SaveThenNew_AfterNew_ResetCustomFormType(Me, Guid.Empty) Then Exit Sub
        Dim loadSync As Boolean = m_frmDetails.ForceLoadSync
        m_frmDetails.ForceLoadSync = True
        Try
            If Not m_frmDetails.NewRecord(m_parentRecordGuid) Then Exit Sub
        Finally
            m_frmDetails.ForceLoadSync = loadSync
        End Try
        SaveThenNew_AfterNew(m_frmDetails.GuidFieldValue)
    End Sub

    ''' <summary>Lets the window of Save and New take over settings for the new record; False stops it.</summary>
    Protected Overridable Function SaveThenNew_AfterNew_ResetCustomFormType(ByVal frm As Form, ByVal newRecordGuid As Guid) As Boolean
        Return True
    End Function

    ''' <summary>Runs after Save and New opened the new record.</summary>
    Protected Overridable Sub SaveThenNew_AfterNew(ByVal newRecordGuid As Guid)
    End Sub

    ''' <summary>Calls back to the list that opened the window.</summary>
    Protected Sub InitCallBack()
        If m_callBack IsNot Nothing Then m_callBack.Invoke()
    End Sub

    ''' <summary>Deletes the record (after the user agreed) and closes the window.</summary>
    Friend Overridable Sub Delete()
        If m_frmDetails Is Nothing Then Exit Sub
        If m_frmDetails.DeleteRecord() Then
            InitCallBack()
            doesSaveChangesPrompt = False
            Me.Close()
        End If
    End Sub

    ''' <summary>Loads the record again, after asking whether to save its changes first.</summary>
    Friend Overridable Sub RefreshForm()
        If m_frmDetails Is Nothing OrElse m_frmDetails.IsNewRecord Then Exit Sub
        If HasChanges() Then
            Select Case DisplayMessage.Show("Do you want to save your current changes before you refresh this record?", "Refresh", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    If Not SaveAll(False) Then Exit Sub
            End Select
        End If
        ListClearAttachedForms()
        m_frmDetails.LoadDetails(DetailRecordGUID)
        ListFileAttachmentsIfAvailable()
    End Sub

    ''' <summary>Closes the other views of the record (they are loaded again when shown).</summary>
    Protected Overridable Sub ListClearAttachedForms()
        If m_frmHistory IsNot Nothing Then
            m_frmHistory.Close()
            m_frmHistory = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Asks whether to save the changes before an action that needs the saved record: True when
    ''' there are none or they were saved (or, when cancelAllowed is False, dropped).
    ''' </summary>
    Public Function PromptSaveBeforeContinue(ByVal cancelAllowed As Boolean) As Boolean
        If Not HasChanges() Then Return True
        Dim buttons As MessageBoxButtons = If(cancelAllowed, MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo)
        Select Case DisplayMessage.Show("The record has changes. Save them before continuing?", "Save changes", buttons, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Return SaveAll(False)
            Case DialogResult.No
                Return Not cancelAllowed OrElse Not m_frmDetails.IsNewRecord
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>Releases the record lock when the window closes.</summary>
    Protected Overridable Sub UnlockRecordOnClose()
        If m_frmDetails IsNot Nothing AndAlso Not m_frmDetails.IsDisposed AndAlso Not m_frmDetails.IsNewRecord Then m_frmDetails.UnlockRecord()
    End Sub

    Private Sub FrmGenericEditMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If m_closingAfterSave OrElse Not doesSaveChangesPrompt OrElse Not HasChanges() Then Exit Sub
        Select Case DisplayMessage.Show("Save changes before closing?", "Save changes notification", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Cancel
                e.Cancel = True
            Case DialogResult.Yes
                If Not SaveAll(False) Then e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' Releases the lock once every FormClosing handler let the window close: by FormClosed the details
    ''' form (an MDI child, which holds the record's model state) may already be disposed.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel Then UnlockRecordOnClose()
    End Sub

#End Region

#Region "Ribbon"

    ''' <summary>Enables or disables the tools of one ribbon group.</summary>
    Public Sub EnableRibbonActionsByGroup(ByVal groupCaption As String, ByVal enabled As Boolean)
        EnableRibbonActionsByGroup(m_Toolbar, groupCaption, enabled)
    End Sub

    ''' <summary>Enables or disables the tools of one ribbon group, except the tools whose keys are listed.</summary>
    Public Sub EnableRibbonActionsByGroup(ByVal groupCaption As String, ByVal enabled As Boolean, ByVal exceptToolKeys As String())
        For Each tab As Infragistics.Win.UltraWinToolbars.RibbonTab In m_Toolbar.UltraToolbarsManager1.Ribbon.Tabs
            For Each group As Infragistics.Win.UltraWinToolbars.RibbonGroup In tab.Groups
                If group.Caption <> groupCaption AndAlso group.Key <> groupCaption Then Continue For
                For Each tool As Infragistics.Win.UltraWinToolbars.ToolBase In group.Tools
                    If exceptToolKeys IsNot Nothing AndAlso Array.IndexOf(exceptToolKeys, tool.Key) >= 0 Then Continue For
                    tool.SharedProps.Enabled = enabled
                Next
            Next
        Next
    End Sub

    Public Sub EnableRibbonActionsByGroup(ByVal toolbar As UltraToolbar, ByVal groupCaption As String, ByVal enabled As Boolean)
        EnableRibbonActionsByGroup(toolbar.UltraToolbarsManager1, groupCaption, enabled)
    End Sub

    Public Sub EnableRibbonActionsByGroup(ByVal toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal groupCaption As String, ByVal enabled As Boolean)
        For Each tab As Infragistics.Win.UltraWinToolbars.RibbonTab In toolbarsManager.Ribbon.Tabs
            For Each group As Infragistics.Win.UltraWinToolbars.RibbonGroup In tab.Groups
                If group.Caption <> groupCaption AndAlso group.Key <> groupCaption Then Continue For
                For Each tool As Infragistics.Win.UltraWinToolbars.ToolBase In group.Tools
                    tool.SharedProps.Enabled = enabled
                Next
            Next
        Next
    End Sub

    ''' <summary>Enables or disables the tools of one ribbon group except the tool with the given key.</summary>
    Public Sub EnableRibbonActionsByGroup(ByVal toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal groupCaption As String, ByVal enabled As Boolean, ByVal exceptToolKey As String)
        For Each tab As Infragistics.Win.UltraWinToolbars.RibbonTab In toolbarsManager.Ribbon.Tabs
            For Each group As Infragistics.Win.UltraWinToolbars.RibbonGroup In tab.Groups
                If group.Caption <> groupCaption AndAlso group.Key <> groupCaption Then Continue For
                For Each tool As Infragistics.Win.UltraWinToolbars.ToolBase In group.Tools
                    If tool.Key = exceptToolKey Then Continue For
                    tool.SharedProps.Enabled = enabled
                Next
            Next
        Next
    End Sub

    Private Sub m_Toolbar_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles m_Toolbar.ToolClick
        Dim clickedToolName As String = "(unknown)"
        Try
            clickedToolName = e.Tool.Key
            Select Case clickedToolName
                Case UltraToolbar.StandardKeys.SaveAndClose
                    SaveAll(True)
                Case UltraToolbar.StandardKeys.SaveNoClose
                    SaveAll(False)
                Case UltraToolbar.StandardKeys.SaveAndNew
                    SaveThenNew()
                Case UltraToolbar.StandardKeys.Delete
                    Delete()
                Case UltraToolbar.StandardKeys.Close
                    Me.Close()
                Case UltraToolbar.StandardKeys.Refresh
                    RefreshForm()
                Case UltraToolbar.StandardKeys.AddTrainingLink
                    ShowTrainingAddLinkDialog(m_Toolbar)
                Case Else
                    Dim handled As Boolean = False
                    ManageToolClick_Export(clickedToolName, handled)
                    If Not handled Then ManageToolClick_Groups(clickedToolName, handled)
                    If Not handled Then ManageCustomActions(sender, e)
            End Select
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Failed to execute ribbon action, " & clickedToolName, ex))
        End Try
    End Sub

    ''' <summary>The print and export tools (FrmGenericEditMain.Export.vb); handled tells whether the key was one.</summary>
    Partial Private Sub ManageToolClick_Export(ByVal toolKey As String, ByRef handled As Boolean)
    End Sub

    ''' <summary>The ribbon tools of the window's own: the details and history views.</summary>
    Protected Overridable Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case ToolHelper.ViewDetailsStateToolKey
                ShowDetailsFromRibbon()
            Case HistoryToolKey
                ShowHistory()
        End Select
    End Sub

    Public Sub LoadDockManagerLayout(ByVal p_layoutManager As DockManager.LayoutManager) Implements IUniqueToolbarProvider.LoadDockManagerLayout
        If p_layoutManager IsNot Nothing Then p_layoutManager.LoadInitialLayout()
    End Sub

    Public Sub SaveDockManagerLayout(ByVal p_layoutManager As DockManager.LayoutManager) Implements IUniqueToolbarProvider.SaveDockManagerLayout
        If p_layoutManager IsNot Nothing Then p_layoutManager.SaveLastLayout()
    End Sub

#End Region

    Public Const MenuReportGroupKey As String = "MenuReports"
    Public Const MenuReportListToolKey As String = "MenuReportList"
    Public Const MenuReportNewToolKey As String = "MenuReportNew"
    Public Const FileAttachmentsGroupKey As String = "FileAttachments"
    Public Const FileAttachmentListToolKey As String = "FileAttachmentList"
    Public Const AttachFileToolKey As String = "AttachFile"
    Public Const AttachFileLinkToolKey As String = "AttachFileLink"

    ''' <summary>The attachments listed in the ribbon, by the key of their menu item.</summary>
    Private m_listedAttachments As New Dictionary(Of String, Unique.Meta.Custom.AttachmentListItem)
    ''' <summary>The reports listed in the ribbon, by the key of their menu item.</summary>
    Private m_listedMenuReports As New Dictionary(Of String, Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel)

#Region "Menu reports"

    ''' <summary>
    ''' Adds the Reports group: a list of the reports of the window's menu (filled when the record
    ''' is shown, from MenuReportViewModel) and a button that starts a new report of the menu.
    ''' </summary>
    Public Shared Sub AddMenuReportGroup(ByVal settings As UltraToolbar.ToolHelper)
        settings.BeginNewGroup()
        settings.AddPopupMenuTool(MenuReportListToolKey, "Reports", My.Resources.Images.Reports_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        settings.AddButtonTool(MenuReportNewToolKey, "New Report", My.Resources.Images.Report_Template_Add_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        settings.FinishNewGroup(MenuReportGroupKey, "Reports")
    End Sub

    ''' <summary>
    ''' Lists the favorites and reports of MenuReportViewModel under the Reports tool; a window
    ''' without that group or without a report menu shows the group disabled.
    ''' </summary>
    Protected Sub ListMenuReportsIfAvailable()
        Dim popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool = TryCast(m_Toolbar.ToolResolved(MenuReportListToolKey, False), Infragistics.Win.UltraWinToolbars.PopupMenuTool)
        If popup Is Nothing Then Exit Sub

        ClearListedItems(popup, m_listedMenuReports.Keys)
        m_listedMenuReports.Clear()

        Dim model As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel = MenuReportViewModel
        If model IsNot Nothing AndAlso model.FavoriteList Is Nothing Then model.LoadFavoriteList()
        Dim items As New List(Of Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel)
        If model IsNot Nothing Then
            If model.FavoriteList IsNot Nothing Then items.AddRange(model.FavoriteList)
            If model.ReportList IsNot Nothing Then items.AddRange(model.ReportList)
        End If

        For Each item As Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel In items
            If item Is Nothing OrElse String.IsNullOrEmpty(item.Key) Then Continue For
            Dim itemKey As String = ListItemKey(item.Key, MenuReportListToolKey)
            If m_listedMenuReports.ContainsKey(itemKey) Then Continue For
            m_listedMenuReports.Add(itemKey, item)
            AddListItem(popup, itemKey, If(String.IsNullOrEmpty(item.Caption), item.Key, item.Caption), My.Resources.Images.Report_Template_16)
        Next

        popup.SharedProps.Enabled = (m_listedMenuReports.Count > 0)
        Dim newTool As Infragistics.Win.UltraWinToolbars.ToolBase = m_Toolbar.ToolResolved(MenuReportNewToolKey, False)
        If newTool IsNot Nothing Then newTool.SharedProps.Enabled = (model IsNot Nothing AndAlso model.SupportsCustomReporting)
    End Sub

    ''' <summary>Hands a report picked in the Reports list to the report menu, which runs it for its host.</summary>
    Private Sub GenerateMenuReport(ByVal itemKey As String)
        Dim item As Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel = Nothing
        If MenuReportViewModel Is Nothing OrElse Not m_listedMenuReports.TryGetValue(itemKey, item) Then Exit Sub
        MenuReportViewModel.ManageReportActionClicked(item, Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateReport)
    End Sub

    ''' <summary>Starts a new report of the window's menu.</summary>
    Private Sub CreateMenuReport()
        If MenuReportViewModel Is Nothing OrElse Not MenuReportViewModel.SupportsCustomReporting Then
            DisplayMessage.ShowMessage("Reports cannot be created from this location.", MsgBoxStyle.Information)
            Exit Sub
        End If
        MenuReportViewModel.ManageReportActionClicked(Nothing, Unique.CAIRS.WPF.Areas.Reporting.Action.AddReport)
    End Sub

#End Region

#Region "File attachments"

    ''' <summary>
    ''' Adds the File Attachments group: the files attached to the record (filled when the record
    ''' is shown), Attach File and Link to File. The attach buttons are enabled only for a user who
    ''' may add attachments and change records of the window's kind (the actions' update key).
    ''' </summary>
    Public Shared Sub AddFileAttachmentsGroup(ByVal settings As UltraToolbar.ToolHelper, ByVal recordActions As IActionBasic)
        settings.BeginNewGroup()
        settings.AddPopupMenuTool(FileAttachmentListToolKey, "Attachments", My.Resources.Images.Attach_File_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        Dim attachTool As Infragistics.Win.UltraWinToolbars.ButtonTool = settings.AddButtonTool(AttachFileToolKey, "Attach File", My.Resources.Images.Attach_File_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        Dim linkTool As Infragistics.Win.UltraWinToolbars.ButtonTool = settings.AddButtonTool(AttachFileLinkToolKey, "Link to File", My.Resources.Images.Attach_File_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        settings.FinishNewGroup(FileAttachmentsGroupKey, "File Attachments")

        Dim privileges = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges
        Dim mayAttach As Boolean = True
        If privileges IsNot Nothing Then
            mayAttach = privileges.CoreUser.AllowAddFileAttachments
            If mayAttach AndAlso recordActions IsNot Nothing AndAlso Not String.IsNullOrEmpty(recordActions.UpdateKey) Then mayAttach = privileges.ActionAllowed(recordActions.UpdateKey)
        End If
        If attachTool IsNot Nothing Then attachTool.SharedProps.Enabled = mayAttach
        If linkTool IsNot Nothing Then linkTool.SharedProps.Enabled = mayAttach
    End Sub

    ''' <summary>
    ''' Lists the files attached to the shown record under the Attachments tool (loaded in the
    ''' background). Nothing is done for a window without that group, a record not saved yet or a
    ''' user who may not list attachments.
    ''' </summary>
    Protected Sub ListFileAttachmentsIfAvailable()
        Dim popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool = TryCast(m_Toolbar.ToolResolved(FileAttachmentListToolKey, False), Infragistics.Win.UltraWinToolbars.PopupMenuTool)
        If popup Is Nothing Then Exit Sub
        Dim recordGuid As Guid = DetailRecordGUID
        If recordGuid = Guid.Empty OrElse Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.CoreUser.AllowListFileAttachments Then
            ShowFileAttachmentList(popup, New List(Of Unique.Meta.Custom.AttachmentListItem))
            Exit Sub
        End If

        Dim state As New Unique.Utilities.ModelState("FileAttachments.LIST")
        state.HashTable("GUID") = recordGuid
        WinController.TransferControlAsync(state, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf ListFileAttachments_Completed))
    End Sub

    Private Sub ListFileAttachments_Completed(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        If Me.IsDisposed Then Exit Sub
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Failed to load file attachments", e.Exception))
            Exit Sub
        End If
        Dim popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool = TryCast(m_Toolbar.ToolResolved(FileAttachmentListToolKey, False), Infragistics.Win.UltraWinToolbars.PopupMenuTool)
        If popup Is Nothing Then Exit Sub
        ShowFileAttachmentList(popup, If(TryCast(e.HashTable("DTOList"), List(Of Unique.Meta.Custom.AttachmentListItem)), New List(Of Unique.Meta.Custom.AttachmentListItem)))
    End Sub

    ''' <summary>One item per file: its name and size; the tool is disabled when the record has none.</summary>
    Private Sub ShowFileAttachmentList(ByVal popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool, ByVal attachments As List(Of Unique.Meta.Custom.AttachmentListItem))
        ClearListedItems(popup, m_listedAttachments.Keys)
        m_listedAttachments.Clear()
        For Each attachment As Unique.Meta.Custom.AttachmentListItem In attachments
            Dim itemKey As String = ListItemKey(attachment.GUID.ToString, FileAttachmentListToolKey)
            If m_listedAttachments.ContainsKey(itemKey) Then Continue For
            m_listedAttachments.Add(itemKey, attachment)
            Dim caption As String = String.Concat(Unique.Utilities.FileHelperFunctions.GetFileNameFromFullPathAndFile(attachment.FileName), FileAttachmentControl.GetFileSizeText(attachment.OriginalFileSize))
            AddListItem(popup, itemKey, caption, My.Resources.Images.Attach_File_16)
        Next
        popup.SharedProps.Enabled = (m_listedAttachments.Count > 0)
    End Sub

    ''' <summary>Opens a file picked in the Attachments list (an external link from its shared folder).</summary>
    Private Sub OpenListedFileAttachment(ByVal itemKey As String)
        Dim attachment As Unique.Meta.Custom.AttachmentListItem = Nothing
        If Not m_listedAttachments.TryGetValue(itemKey, attachment) Then Exit Sub
        FileAttachmentControl.OpenFileAttachment(attachment, False, Me)
    End Sub

    ''' <summary>Attaches a file (or a link to it) to the saved record, then lists the attachments again.</summary>
    Private Sub AttachFileToRecord(ByVal isExternalLink As Boolean)
        If Not RecordExistsVerification() Then Exit Sub
        Try
            Dim fileDTO As Unique.DTO.Table.FileAttachments.DTOBasic = FileAttachmentControl.BrowseFileAttachment(isExternalLink, DetailRecordGUID, Me)
            If fileDTO Is Nothing Then Exit Sub
            FileAttachmentControl.SaveFileAttachment(fileDTO)
            ListFileAttachmentsIfAvailable()
        Catch ex As Unique.Utilities.UniqueException
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning)
        End Try
    End Sub

#End Region

#Region "Common"

    ''' <summary>The key of a listed item: value_listKey_LISTITEM (the ribbon's convention for list children).</summary>
    Private Shared Function ListItemKey(ByVal value As String, ByVal listToolKey As String) As String
        Return value & "_" & listToolKey & UltraToolbar.ToolHelper.ListItemSuffix
    End Function

    Private Sub AddListItem(ByVal popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool, ByVal itemKey As String, ByVal caption As String, ByVal image As Bitmap)
        Dim manager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = m_Toolbar.UltraToolbarsManager1
        If manager.Tools.Exists(itemKey) Then
            ' Listed before (the list was cleared): the tool is kept by the ribbon and shown again.
            Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase = popup.Tools.AddTool(itemKey)
            tool.SharedProps.Caption = caption
        Else
            ToolHelper.AddToolToPopupMenu(popup, itemKey, caption, image)
        End If
    End Sub

    Private Shared Sub ClearListedItems(ByVal popup As Infragistics.Win.UltraWinToolbars.PopupMenuTool, ByVal itemKeys As IEnumerable(Of String))
        For Each itemKey As String In itemKeys.ToList()
            If popup.Tools.Exists(itemKey) Then popup.Tools.Remove(popup.Tools(itemKey))
        Next
    End Sub

    ''' <summary>The clicks of the report and attachment groups; handled tells whether the key was theirs.</summary>
    Private Sub ManageToolClick_Groups(ByVal toolKey As String, ByRef handled As Boolean)
        handled = True
        Select Case toolKey
            Case MenuReportNewToolKey
                CreateMenuReport()
            Case AttachFileToolKey
                AttachFileToRecord(False)
            Case AttachFileLinkToolKey
                AttachFileToRecord(True)
            Case MenuReportListToolKey, FileAttachmentListToolKey
                ' The list tools only drop down.
            Case Else
                If m_listedMenuReports.ContainsKey(toolKey) Then
                    GenerateMenuReport(toolKey)
                ElseIf m_listedAttachments.ContainsKey(toolKey) Then
                    OpenListedFileAttachment(toolKey)
                Else
                    handled = False
                End If
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Adds the actions of the billable items (assigned items, their accounting entries and their
    ''' one-time and recurring charges) that a billable record's form opens.
    ''' </summary>
    Public Shared Sub RelatedBillableItemActionsAdd(ByVal actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignment, "Billable Items")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignmentAccount, "Accounting Entries")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignmentItemOneTime, "One-time Charges")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignmentItemRecurring, "Recurring Charges")
    End Sub

End Class
