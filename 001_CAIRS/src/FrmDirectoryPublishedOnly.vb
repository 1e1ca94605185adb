' Shows a menu-tree list of published directory sets, and the edit forms reached from it. The
' shared Settings function sets the caption, banner, icon and the action keys for insert, list and
' select. Creating or editing a record goes through the nested EditRecordHelper. The helper reads
' set fields from either the picked grid row or a row fetched from the server. From these it works
' out the set's configuration type and switch type, then opens FrmSetManagementNew with a matching
' action set. Deletion is refused with a message, and the list's tree controller runs with search
' on demand.
Imports Unique
Imports Unique.CAIRS
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.DTO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.CoreBase.SysBase
Imports Unique.Adapters
Imports Unique.CAIRS.WPF 
Imports Unique.CoreBase.ActionBase


Public Class FrmDirectoryPublishedOnly
    Inherits CAIRSMenuTreeForm

    Private m_useWopr As Boolean
    Private m_currentView As String  

    ''' <summary>
    ''' Settings is Shared because the base constructor call runs before the instance exists, so
    ''' only shared members can supply its argument.
    ''' </summary>
    Sub New()
        MyBase.New(Settings)
        InitializeComponent()
    End Sub

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the menu configuration: caption, 32-pixel banner, an image list with one icon keyed
    ''' "Add", and the action keys for starting an insert, listing published sets and selecting a
    ''' set.
    ''' </summary>
    Private Overloads Shared Function Settings() As MenuListHelper
        Dim retval As New MenuListHelper
        retval.Caption = "Published Directory"
        retval.BannerImage = My.Resources.Images.Directory_32
        Dim tempImageList As New ImageList
        tempImageList.Images.Add("Add", My.Resources.Images.Directory_16_Add)
        retval.ImageList = tempImageList
        retval.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("SetManagement.INSERT.BEGIN", 0, Nothing)
        retval.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("DirectorySimpleList.LIST.PUBLISHEDONLY", -1, Nothing)
        retval.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("SetManagement.SELECT", -1, Nothing)
        Return retval
    End Function


    ''' <summary>
    ''' A helper with no grid row opens a blank set form; the inherited CallBack is handed to that
    ''' form.
    ''' </summary>
    Protected Overrides Sub CreateNewRecord()
        Dim record As New EditRecordHelper
        record.ShowAddNewForm(AddressOf CallBack)
    End Sub

    ''' <summary>
    ''' The helper keeps the selected grid row, so every field it reads comes from that row's cells
    ''' and not from a server query.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        Dim record As New EditRecordHelper(row)
        record.ShowSetRecordFromSettings(AddressOf CallBack)
    End Sub

    Private Function DeleteFunction(ByVal recordGuid As Guid, ByVal owner As Form, ByVal showWarning As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' No record is deleted here; the user is sent to the set's own form. With no Return, the
    ''' function yields the Boolean default, False.
    ''' </summary>
    Protected Overrides Function ExecuteDeleteRecord(recordGuid As System.Guid, ownerForm As System.Windows.Forms.Form, Optional showWarning As Boolean = True) As Boolean
        DisplayMessage.Show("Configured Sets cannot be deleted from here. Please open the set and click the Delete button.", "Delete " & m_Settings.Caption, MessageBoxButtons.OK, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' The base builds the controller first; search on demand is switched on before the controller
    ''' is handed back.
    ''' </summary>
    Protected Overrides Function CreateTreeController(listActionKey as string) as CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
        dim t = MyBase.CreateTreeController(listActionKey)
        t.UseSearchOnDemand = True
        Return t
    End Function

    ''' <summary>
    ''' Builds the security group rooted on SetManagement, with each related action filed under
    ''' "Standard Actions". Only SetTemplate is registered with an explicit action type (SelectKey)
    ''' and interface type (Basic_Actions).
    ''' </summary>
    Public Overloads Shared Function RelatedActions() As IActionSecurityGroup
        Dim retval As New Common.Actions.ActionSecurityGroup(New Common.Actions.SetManagement)
        retval.AddActionItemKey(New Common.Actions.DirectoryOfficial, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.DirectoryUnofficial, "Standard Actions")
        retval.AddActionClass(New Common.Actions.SetButtonFeaturesDetailed, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SetTemplate, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.SelectKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        retval.AddActionClass(New Common.Actions.DirectoryNumberLookup, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.NumberPlan, "Standard Actions")
        retval.AddActionClass(New Common.Actions.NumberPlanListing, "Standard Actions")
        retval.AddActionClass(New Common.Actions.PortAvailableBySwitchAndSite, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.PortGroup, "Standard Actions")
        retval.AddActionClass(New Common.Actions.PortDetail, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SwitchFeaturesDetailed, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SwitchFeaturesByPackageDetailed, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.FeaturePackages, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SwitchFeatureCode, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SwitchFeatureCodeCustomField, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.SwitchFeatureCodeCustomFldList, "Standard Actions")
        retval.AddActionClass(New Common.Actions.SetDevice, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.FeatureKeyMap, "Standard Actions")
        retval.AddActionClass(New Common.Actions.Site, "Standard Actions")
        retval.AddActionClass(New Common.Actions.Building, "Standard Actions")
        retval.AddActionClass(New Common.Actions.Connectivity, "Standard Actions")
        retval.AddActionClass(New Common.Actions.SwitchRequest, "Standard Actions")
        retval.AddActionItemKey(New Common.Actions.Switch, "Standard Actions")
        retval.AddActionClass(New Common.Actions.SetMainScriptHistory(), "Standard Actions")
        retval.AddActionClass(New Common.Actions.SetNotes, "Standard Actions")
        Return retval
    End Function

    ''' <summary>
    ''' Asks SystemSettings.SELECT for the setting named Use_Wopr in category Switch and converts
    ''' the first row's Setting_Value with CBool. Any exception is shown in an error form and yields
    ''' False, for example when no row comes back or the value cannot convert.
    ''' </summary>
    Private Function GetUseWopr() As Boolean
        Try
            Dim retval As New ModelState("SystemSettings.SELECT")
            retval.HashTable.Add(SystemSettings.Fields.Setting_Name.ToString, "Use_Wopr")
            retval.HashTable.Add(SystemSettings.Fields.Category.ToString, "Switch")
            WinController.TransferControl(retval)
            Dim ds As DataSet = retval.HashTable(ModelState.Key_DataSet)
            Return CBool(ds.Tables(0).Rows(0)(SystemSettings.Fields.Setting_Value.ToString))
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A new SetMain schema object is created on every read.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.SetMain
        End Get
    End Property

#Region "edit support class"
    ''' <summary>
    ''' Gives the edit forms set data from one of two sources: the list's grid row, or a row loaded
    ''' by LoadDataNeededForShow. It also carries work-order values through to the forms it opens.
    ''' </summary>
    Friend Class EditRecordHelper
        Private m_rowFromPickList As UltraGridRow
        Private m_drFromServer As DataRow
        ''' <summary>
        ''' Used only through Fn, to produce the view's column names for field lookups.
        ''' </summary>
        Private m_schSet As View.SetManagementList = New View.SetManagementList
        Private m_WorkOrderInfoObject As WorkOrderInfo
        Private m_WorkOrderGUID As Guid
        Private m_WorkOrderNumber As String

        Public Sub New()
            m_schSet = New View.SetManagementList
        End Sub

        ''' <summary>
        ''' Me.New() runs first so the schema object exists before any field is read.
        ''' </summary>
        Public Sub New(ByVal rowFromPickList As UltraGridRow)
            Me.New()
            m_rowFromPickList = rowFromPickList
        End Sub

        ''' <summary>
        ''' Searches SetManagement.LIST for GUID = setMainGuid. It returns False if the transfer
        ''' fails, or if no row matches (after telling the user). Otherwise it keeps the first row
        ''' as the server-side data source.
        ''' </summary>
        Public Function LoadDataNeededForShow(setMainGuid As Guid, parentForm As Form) As Boolean
            Dim ms As New ModelState("SetManagement.LIST")
            Dim sg As New Group
            sg.AddItemToSearch(New Item(m_schSet.Fn(View.SetManagementList.Fields.GUID), "=", setMainGuid, DbType.Guid))
            ms.HashTable(ModelState.Key_SearchController_SearchGroup) = sg
            If Not WinController.TransferControl(ms, parentForm, True) Then Return False
            Dim dtSet As DataTable = CType(ms.HashTable(ModelState.Key_DataSet), DataSet).Tables(0)
            If dtSet.Rows.Count = 0 Then
                DisplayMessage.ShowMessage(parentForm, "There were no sets found that match the specified criteria.", "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information)
                Return False
            End If
            m_drFromServer = dtSet.Rows(0)
            Return True
        End Function

        ''' <summary>
        ''' A grid row takes precedence over a server row if both are present. With neither, every
        ''' property that reads set data throws.
        ''' </summary>
        Private ReadOnly Property GetDataForField(ByVal fieldName As String) As Object
            Get
                If m_rowFromPickList IsNot Nothing Then Return m_rowFromPickList.Cells(fieldName).Value
                If m_drFromServer IsNot Nothing Then Return m_drFromServer(fieldName)
                Throw New NullReferenceException("The data source for set management data has not been initialized.")
            End Get
        End Property

        ''' <summary>
        ''' Reads the set GUID, gets its configuration type from ConfiguredSet and its switch type
        ''' from the server, then chooses the action set. Unlike ShowAddNewForm, only the
        ''' WorkOrderInfo object is passed on, not the work-order number or GUID.
        ''' </summary>
        Public Function ShowSetRecordFromSettings(p_CallBack As FrmGenericEditMain.Callback) As Boolean
            Dim mainGuid As Guid = SetMainGuid
            Dim confType As SetManagementDerived.ConfigurationType = ConfiguredSet.GetConfigurationType(mainGuid)
            Dim setSwitchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType(SwitchGuid)
            Select Case confType
                ' Speed-dial groups open with the speed-dial group management actions.
                Case SetManagementDerived.ConfigurationType.SpeedDialGroup, SetManagementDerived.ConfigurationType.SpeedDialGroup
                    Dim actionSet As New Common.ActionSetBase(New Common.Actions.SpeedDialGroupManagement)
                    Dim frm As New FrmSetManagementNew(p_callBack, actionSet, SwitchGuid, setSwitchType, confType, False)
                    frm.WorkOrderInfo = Me.m_WorkOrderInfoObject
                    Return frm.ShowForm(mainGuid)
                ' A multi-line hunt primary opens with the hunt group management actions.
                Case SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
                    Dim actionSet As New Common.ActionSetBase(New Common.Actions.MultilineHuntGroupManagment)
                    Dim frm As New FrmSetManagementNew(p_callBack, actionSet, SwitchGuid, setSwitchType, confType, False)
                    frm.WorkOrderInfo = Me.m_WorkOrderInfoObject
                    Return frm.ShowForm(mainGuid)
                ' Every other configuration type, for example an ordinary configured set, uses the
                ' configured-set device actions.
                Case Else
                    Dim actionSet As New Common.ActionSetBase(New Common.Actions.ConfiguredSetDevice)
                    Dim frm As New FrmSetManagementNew(p_callBack, actionSet, SwitchGuid, setSwitchType, confType, False)
                    frm.WorkOrderInfo = Me.m_WorkOrderInfoObject
                    Return frm.ShowForm(mainGuid)
            End Select

        End Function

        ''' <summary>
        ''' Sends the GUID under Key_GUID and reads back the "SwitchType" entry as a byte, which is
        ''' widened to the enum. Unlike SwitchType(), it queries the server even for an empty GUID.
        ''' </summary>
        Private Function GetSwitchType(ByVal switchId As Guid) As Unique.DTO.Table.Switch.SwitchType
            Dim ms As New ModelState("Switch.LIST.GetMySwitchType")
            ms.HashTable(ModelState.Key_GUID) = switchId
            WinController.TransferControl(ms)
            Return CByte(ms.HashTable("SwitchType"))
        End Function

        ''' <summary>
        ''' A new set is always of type ConfiguredSet with device actions. All three work-order
        ''' values are copied to the form, and ShowForm gets Guid.Empty instead of an existing set
        ''' id.
        ''' </summary>
        Public Function ShowAddNewForm(p_CallBack As FrmGenericEditMain.Callback) As Boolean
            Dim frm As New FrmSetManagementNew(p_CallBack, New Common.ActionSetBase(New Common.Actions.ConfiguredSetDevice), SetManagementDerived.ConfigurationType.ConfiguredSet)
            frm.WorkOrderInfo = m_WorkOrderInfoObject
            frm.WorkOrderNumber = Me.m_WorkOrderNumber
            frm.WorkOrderGUID = Me.m_WorkOrderGUID
            Return frm.ShowForm(Guid.Empty)
        End Function

        ''' <summary>
        ''' A DBNull switch column leaves the GUID empty and returns Unknown without a server call.
        ''' Otherwise the switch type is fetched under the literal key "GUID".
        ''' </summary>
        Public Function SwitchType() As Unique.DTO.Table.Switch.SwitchType
            Dim currentSwitchGuid As Guid = Guid.Empty
            If Not Me.GetDataForField(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                currentSwitchGuid = CType(Me.GetDataForField(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.SwitchGUID.ToString), Guid)
            End If
            If currentSwitchGuid = Guid.Empty Then Return Unique.DTO.Table.Switch.SwitchType.Unknown
            Dim ms As New ModelState("Switch.LIST.GetMySwitchType")
            ms.HashTable.Add("GUID", currentSwitchGuid)
            WinController.TransferControl(ms)
            Return CByte(ms.HashTable("SwitchType"))
        End Function

        ''' <summary>
        ''' CType from DBNull to Guid throws, so this assumes the set GUID column is populated.
        ''' </summary>
        Public ReadOnly Property SetMainGuid As Guid
            Get
                Return CType(Me.GetDataForField(m_schSet.Fn(View.SetManagementList.Fields.GUID)), Guid)
            End Get
        End Property

        ''' <summary>
        ''' This and the next two flags use CBool, which throws on DBNull, so these columns must
        ''' hold values.
        ''' </summary>
        Public ReadOnly Property IsMultiLineHuntMember As Boolean
            Get
                Return CBool(Me.GetDataForField(m_schSet.Fn(View.SetManagementList.Fields.IsMultiLineHuntMember)))
            End Get
        End Property

        Public ReadOnly Property IsMultiLineHuntPrimary As Boolean
            Get
                Return CBool(Me.GetDataForField(m_schSet.Fn(View.SetManagementList.Fields.IsMultiLineHuntPrimary)))
            End Get
        End Property

        Public ReadOnly Property IsSpeedDialGroup As Boolean
            Get
                Return CBool(GetDataForField(m_schSet.Fn(View.SetManagementList.Fields.IsSpeedDialGroup)))
            End Get
        End Property

        ''' <summary>
        ''' The helper never fills this; callers set it before showing a form, and it is passed to
        ''' FrmSetManagementNew.
        ''' </summary>
        Public Property WorkOrderInfoObject As WorkOrderInfo
            Get
                Return Me.m_WorkOrderInfoObject
            End Get
            Set(value As WorkOrderInfo)
                Me.m_WorkOrderInfoObject = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike SetMainGuid, a missing switch maps to Guid.Empty instead of throwing.
        ''' </summary>
        Public ReadOnly Property SwitchGuid As Guid
            Get
                Dim x As Object = GetDataForField(m_schSet.Fn(View.SetManagementList.Fields.SwitchGUID))
                If x Is DBNull.Value Then Return System.Guid.Empty
                Return CType(x, Guid)
            End Get
        End Property

        Public Property WorkOrderGUID() As System.Guid
            Get
                Return Me.m_WorkOrderGUID
            End Get
            Set(ByVal value As System.Guid)
                Me.m_WorkOrderGUID = value
            End Set
        End Property

        Public Property WorkOrderNumber() As String
            Get
                Return Me.m_WorkOrderNumber
            End Get
            Set(ByVal value As String)
                Me.m_WorkOrderNumber = value
            End Set
        End Property
    End Class
#End Region

End Class
