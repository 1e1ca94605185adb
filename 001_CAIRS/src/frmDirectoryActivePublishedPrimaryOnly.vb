' Shows the active published directory list as a menu-tree list form and opens set records from it
' through the nested EditRecordHelper. The shared Settings function supplies the caption, the
' image and the action keys for listing, inserting and selecting. Creating and editing records go
' through EditRecordHelper with the form's CallBack. The helper reads set fields from either a
' grid row or a server row, then opens FrmSetManagementNew with an action class chosen by the
' set's configuration type. Deletion from the list is refused with a message, and RelatedActions
' builds the security group of actions tied to this form.
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

Imports Unique.Utilities.Common
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema.View

Imports Unique.Base

Public Class frmDirectoryActivePublishedPrimaryOnly
    Inherits CAIRSMenuTreeForm

#Region "Constructors"

    ''' <summary>
    ''' Settings is a shared function because instance members cannot be used in the MyBase.New
    ''' argument. Both constructors then start the form in the Simple view.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings, Nothing)
        InitializeComponent()
        ' The view is kept as the enum member's name, so this stores the text "Simple", not the
        ' number.
        m_currentView = ViewKeys.Simple.ToString
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor, but hands the menu launch arguments through to the
    ''' base form.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
        m_currentView = ViewKeys.Simple.ToString
    End Sub

    ''' <summary>
    ''' A new helper, ImageList and action items are built on every call, so no two form instances
    ''' share them.
    ''' </summary>
    Private Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim listSettings As New CAIRSMenuListForm.MenuListHelper
        listSettings.Caption = "Active Primary Published Directory"
        listSettings.BannerImage = My.Resources.Images.Directory_32
        Dim imageList As New ImageList
        ' The image is registered under the key "Add", so anything that looks it up must use that
        ' exact key.
        imageList.Images.Add("Add", My.Resources.Images.Directory_16_Add)
        listSettings.ImageList = imageList

        ' Insert begins through a SetManagement action, not the directory list action, because new
        ' records are configured sets.
        listSettings.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetManagement.INSERT.BEGIN", 0, Nothing)

        ' Rows shown in the grid come from this list key. A selected record is loaded through
        ' SetManagement.SELECT.
        listSettings.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("DirectorySimpleList.LIST.ActivePublishedOnly", -1, Nothing)
        listSettings.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetManagement.SELECT", -1, Nothing)

        Return listSettings
    End Function

#End Region

#Region "EditRecordHelper Class"
    ''' <summary>
    ''' Holds one set record from one of two sources: a grid row from the constructor, or a server
    ''' row from LoadDataNeededForShow. Every field property reads through GetDataForField, which
    ''' prefers the grid row.
    ''' </summary>
    Friend Class EditRecordHelper

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Cell keys of the row must match the schema field names that m_schSet.FN produces, or the
        ''' Cells lookup fails.
        ''' </summary>
        Public Sub New(ByVal rowFromPickList As UltraGridRow)
            Me.New()
            m_rowFromPickList = rowFromPickList
        End Sub

        ''' <summary>
        ''' Looks up one set by GUID on the server and keeps the result for the field properties. It
        ''' returns False when the transfer fails or when no row matches; in the no-match case it
        ''' also shows a warning. If the helper was built with a grid row, that row still wins over
        ''' the loaded data.
        ''' </summary>
        Public Function LoadDataNeededForShow(ByVal setMainGuid As Guid, _
                                              ByVal parentForm As Form) As Boolean
            Dim ms As New Unique.Utilities.ModelState("SetManagement.LIST")
            Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
            ' The search group holds a single equality test on the GUID column, so at most one set
            ' is expected.
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schSet.Fn(SetManagementList.Fields.GUID, False), _
                                                                  "=", _
                                                                  setMainGuid, _
                                                                  DbType.Guid, _
                                                                  "", _
                                                                  Unique.Utilities.Search.SimpleSqlFunctionType.None))
            ' The list action takes its criteria from this hashtable key; without it the query
            ' would not be filtered by GUID.
            ms.HashTable("SearchController_SearchGroup") = searchGroup
            If Not WinController.TransferControl(ms, parentForm, True) Then Return False
            ' The result arrives in the hashtable as a DataSet under "DataSet", and only its first
            ' table is read.
            Dim dt As DataTable = CType(ms.HashTable("DataSet"), DataSet).Tables(0)
            If dt.Rows.Count = 0 Then
                DisplayMessage.ShowMessage(parentForm, _
                                           "There were no sets found that match the specified criteria.", _
                                           "Record not found", _
                                           Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, _
                                           Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Return False
            End If

            ' Only the first row is kept; any further rows are ignored.
            m_drFromServer = dt.Rows(0)
            Return True
        End Function

        Private m_rowFromPickList As UltraGridRow
        Private m_drFromServer As DataRow

        Public ReadOnly Property SetMainGuid As Guid
            Get
                Return CType(GetDataForField(m_schSet.FN(SetManagementList.Fields.GUID, False)), Guid)
            End Get
        End Property

        ''' <summary>
        ''' Returns a field's value from the grid row if one was given, otherwise from the server
        ''' row. It throws when the helper was built with no row and LoadDataNeededForShow has not
        ''' succeeded. Example: New EditRecordHelper() followed by reading SwitchGuid throws this
        ''' exception.
        ''' </summary>
        Private ReadOnly Property GetDataForField(ByVal fieldName As String) As Object
            Get
                If Not (m_rowFromPickList Is Nothing) Then
                    Return m_rowFromPickList.Cells(fieldName).Value
                ElseIf Not (m_drFromServer Is Nothing) Then
                    Return m_drFromServer(fieldName)
                Else
                    Throw New NullReferenceException("The data source for set management data has not been initialized.")
                End If
            End Get
        End Property

        ''' <summary>
        ''' Resolves the set's configuration type and its switch type, then picks the action class.
        ''' Multiline hunt members and primaries use hunt group management, speed dial groups use
        ''' speed dial management, and every other type uses configured set device. The result of
        ''' ShowForm for the set's GUID is returned.
        ''' </summary>
        Public Function ShowSetRecordFromSettings(ByVal p_CallBack As FrmGenericEditMain.CallBack) As Boolean
            Dim mainGuid As Guid = Me.SetMainGuid
            Dim configType As Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType = ConfiguredSet.GetConfigurationType(mainGuid)
            ' When the row has no switch, SwitchGuid is Guid.Empty. GetSwitchType is still called
            ' with it, because it makes no empty check of its own.
            Dim switchTypeValue As Unique.DTO.Table.Switch.SwitchType = GetSwitchType(Me.SwitchGuid)
            Dim newSet As FrmSetManagementNew
            Select Case configType
                Case Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultilineHuntMember, Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultilineHuntPrimary

                    newSet = New FrmSetManagementNew(p_CallBack, _
                                                          New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.MultilineHuntGroupManagment()), _
                                                          Me.SwitchGuid, _
                                                          switchTypeValue, _
                                                          configType, _
                                                          False)
                Case Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup
                    newSet = New FrmSetManagementNew(p_CallBack, _
                                                            New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.SpeedDialGroupManagement()), _
                                                            Me.SwitchGuid, _
                                                            switchTypeValue, _
                                                            configType, _
                                                            False)
                Case Else
                    newSet = New FrmSetManagementNew(p_CallBack, _
                                                            New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.ConfiguredSetDevice()), _
                                                            Me.SwitchGuid, _
                                                            switchTypeValue, _
                                                            configType, _
                                                            False)
            End Select

            ' Only the work order info object is passed when editing. Work order number and GUID
            ' are set only by ShowAddNewForm.
            newSet.WorkOrderInfo = m_WorkOrderInfoObject
            Return newSet.ShowForm(mainGuid)
        End Function

        ''' <summary>
        ''' Asks the server for a switch's type and reads it back from the "SwitchType" hashtable
        ''' entry. The Boolean result of TransferControl is not checked.
        ''' </summary>
        Private Function GetSwitchType(ByVal p_switchGuid As Guid) As Unique.DTO.Table.Switch.SwitchType
            Dim ms As New Unique.Utilities.ModelState("Switch.LIST.GetMySwitchType")
            ms.HashTable("GUID") = p_switchGuid
            WinController.TransferControl(ms)
            Return CType(ms.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)
        End Function

        ''' <summary>
        ''' Needs no row data, so it works on a helper built with the parameterless constructor. The
        ''' new set is always a ConfiguredSet, and Guid.Empty tells ShowForm there is no existing
        ''' record.
        ''' </summary>
        Public Function ShowAddNewForm(ByVal p_CallBack As FrmGenericEditMain.CallBack) As Boolean
            Dim newSet As New FrmSetManagementNew(p_CallBack, _
                                                  New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.ConfiguredSetDevice), _
                                                  Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.ConfiguredSet)
            newSet.WorkOrderInfo = m_WorkOrderInfoObject
            newSet.WorkOrderNumber = m_WorkOrderNumber
            newSet.WorkOrderGUID = m_WorkOrderGUID
            Return newSet.ShowForm(Guid.Empty)
        End Function

        ''' <summary>
        ''' Returns 0 cast to the enum when the switch column is DBNull or Guid.Empty. Otherwise it
        ''' runs the same server lookup as GetSwitchType. The column name comes from the enum's
        ''' ToString, not from m_schSet.FN.
        ''' </summary>
        Public Function SwitchType() As Unique.DTO.Table.Switch.SwitchType

            Dim di As Guid
            ' When the value is DBNull, di keeps its default, Guid.Empty, which the next check
            ' turns into 0.
            If Not Me.GetDataForField(SetManagementList.Fields.SwitchGUID.ToString) Is System.DBNull.Value Then _
                di = CType(GetDataForField(SetManagementList.Fields.SwitchGUID.ToString), Guid)

            If di = Guid.Empty Then Return 0 'if Switch doesn't point to a switch

            Dim _ms As New Unique.Utilities.ModelState("Switch.LIST.GetMySwitchType")
            ' Add is used here because the model state is new, so the "GUID" key cannot already
            ' exist.
            _ms.HashTable.Add("GUID", di)
            WinController.TransferControl(_ms)
            Return CType(_ms.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)

        End Function

        ''' <summary>
        ''' These three flags come straight from the row and are cast to Boolean. A DBNull value
        ''' would make the cast fail.
        ''' </summary>
        Public ReadOnly Property IsMultiLineHuntMember As Boolean
            Get
                Return CType(Me.GetDataForField(m_schSet.FN(SetManagementList.Fields.IsMultilineHuntMember, False)), Boolean)
            End Get
        End Property
        Public ReadOnly Property IsMultiLineHuntPrimary As Boolean
            Get
                Return CType(Me.GetDataForField(m_schSet.FN(SetManagementList.Fields.IsMultilineHuntPrimary, False)), Boolean)
            End Get
        End Property
        Public ReadOnly Property IsSpeedDialGroup As Boolean
            Get
                Return CType(Me.GetDataForField(m_schSet.FN(SetManagementList.Fields.IsSpeedDialGroup, False)), Boolean)
            End Get
        End Property

        'Used to store this when passing to callback
        Public Property WorkOrderInfoObject As Unique.CAIRS.Common.WorkOrderInfo
            Get
                Return m_WorkOrderInfoObject
            End Get

            Set(value As Unique.CAIRS.Common.WorkOrderInfo)
                m_WorkOrderInfoObject = value
            End Set
        End Property
        Private m_WorkOrderInfoObject As Unique.CAIRS.Common.WorkOrderInfo

        ''' <summary>
        ''' Maps DBNull to Guid.Empty, so callers can test for "no switch" without handling DBNull.
        ''' </summary>
        Public ReadOnly Property SwitchGuid As Guid
            Get
                Dim v As Object = GetDataForField(m_schSet.FN((SetManagementList.Fields.SwitchGUID), False))
                If v Is System.DBNull.Value Then Return Guid.Empty
                Return CType(v, Guid)
            End Get
        End Property

        ''' <summary>
        ''' Passed on only by ShowAddNewForm.
        ''' </summary>
        Public Property WorkOrderGUID As Guid
            Get
                Return m_WorkOrderGUID
            End Get

            Set(value As Guid)
                m_WorkOrderGUID = value
            End Set
        End Property
        Private m_WorkOrderGUID As Guid

        Public Property WorkOrderNumber() As String
            Get
                Return m_WorkOrderNumber
            End Get

            Set(value As String)
                m_WorkOrderNumber = value
            End Set
        End Property
        Private m_WorkOrderNumber As String

        ''' <summary>
        ''' Schema object used only to turn field enums into column names through FN(field, False).
        ''' </summary>
        Private m_schSet As New SetManagementList

    End Class

#End Region

    Private m_useWopr As Boolean

    ''' <summary>
    ''' Holds a ViewKeys member name as text; the constructors set it to Simple.
    ''' </summary>
    Private m_currentView As String

    Public Enum ViewKeys
        Official
        Unofficial
        Simple
    End Enum

#Region "Methods"

    ''' <summary>
    ''' Opens the add-new set form. CallBack is the base form's handler for when the edit form
    ''' finishes.
    ''' </summary>
    Protected Overrides Sub CreateNewRecord()
        Dim erHelper As New EditRecordHelper()
        erHelper.ShowAddNewForm(AddressOf CallBack)
    End Sub

    ''' <summary>
    ''' The helper reads the selected grid row directly, so no server load happens before the edit
    ''' form opens.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        Dim erHelper As New EditRecordHelper(row)
        erHelper.ShowSetRecordFromSettings(AddressOf CallBack)
    End Sub

    Private Function DeleteFunction(ByVal recordGuid As Guid, _
                                     ByVal owner As System.Windows.Forms.Form, _
                                     ByVal showWarning As Boolean) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Always shows the message and returns False, so a delete started from this list never removes
    ''' anything. showWarning is not used.
    ''' </summary>
    Protected Overrides Function ExecuteDeleteRecord(ByVal recordGuid As System.Guid, _
                                                     ByVal ownerForm As System.Windows.Forms.Form, _
                                                     Optional ByVal showWarning As Boolean = True) As Boolean
        Dim mess As String = "Configured Sets cannot be deleted from here. Please open the set and click the Delete button."
        DisplayMessage.Show(mess, "Delete " + Me.m_Settings.Caption, _
                            MessageBoxButtons.OK, MessageBoxIcon.Question)
        Return False
    End Function

    ''' <summary>
    ''' Keeps the base controller for the list key but switches it to search-on-demand before
    ''' returning it.
    ''' </summary>
    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
        Dim treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController = MyBase.CreateTreeController(listActionKey)
        treeController.UseSearchOnDemand = True
        Return treeController
    End Function

    ''' <summary>
    ''' Builds the security group rooted at SetManagement. AddActionItemKey registers one action
    ''' type of a class, such as ListKey; AddActionClass registers the class as a whole. All entries
    ''' go into the "Standard Actions" group.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionSecurityGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SetManagement)

        ' 'Standard CAIRS Actions on new forms
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.DirectoryOfficial, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.DirectoryUnofficial, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SetButtonFeaturesDetailed, "Standard Actions")
        ' SetTemplate is the only entry registered with UpdateKey rather than ListKey.
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SetTemplate, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.UpdateKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.DirectoryNumberLookup, "Standard Actions")
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.NumberPlan, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.NumberPlanListing, "Standard Actions")
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PortAvailableBySwitchAndSite, "Standard Actions")
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.PortGroup, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PortDetail, "Standard Actions")
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeaturesDetailed, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeaturesByPackageDetailed, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.FeaturePackages, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeatureCode, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomField, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomFldList, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SetDevice, "Standard Actions")
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.FeatureKeyMap, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.Site, "Standard Actions")
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.Building, "Standard Actions")
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.Connectivity, "Standard Actions")
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchRequest, "Standard Actions")
        actionSecurityGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.Switch, "Standard Actions", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SetMainScriptHistory, "Standard Actions")
        actionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SetNotes, "Standard Actions")

        Return actionSecurityGroup
    End Function

    ''' <summary>
    ''' Reads the Use_Wopr setting in the Switch category and casts the first row's Setting_Value to
    ''' Boolean. Any exception, such as no rows or a value that cannot convert, shows an error form
    ''' and gives False.
    ''' </summary>
    Private Function GetUseWopr() As Boolean
        Try
            Dim ms As New Unique.Utilities.ModelState("SystemSettings.SELECT")
            ms.HashTable.Add("Setting_Name", "Use_Wopr")
            ms.HashTable.Add("Category", "Switch")
            WinController.TransferControl(ms)
            Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
            Return CType(ds.Tables(0).Rows(0).Item(CType(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value, System.Enum).ToString), _
                         Boolean)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Metadata for this list is described by the SetMain schema, and a new instance is returned on
    ''' each read.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.SetMain
        End Get
    End Property

#End Region

End Class
