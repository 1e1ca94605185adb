' Shows the menu-tree form for directory records. Its grid lists either the simple or the detailed
' directory list, depending on the selected view, and searches only on demand. Adding and editing
' go through the nested EditRecordHelper. The helper reads set fields from a picked grid row or
' from a row fetched from the server, works out the set's configuration type and switch type, and
' opens FrmSetManagementNew with the matching action set. Deleting is refused here with a message.
' RelatedActions declares the actions this screen depends on for security, and the metadata
' property points generic metadata at the SetMain schema.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions

Imports Unique.Cairs.WinForm

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.SchemaRecordFormats
Imports Unique.CAIRS.CoreBase
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.DataDictionary
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.Utilities.Forms
Imports Unique.DTO.Table.ActionSecurity
Imports Unique.DTO.Table.Switch
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.Validator
Imports Unique.Utilities.Search
Imports Unique.Utilities.SQL

Public Class FrmDirectoryOfficialMenu
    Inherits CAIRSMenuTreeForm
    ' Keeps reference to whether the switch uses the WOPR or not.
    Private m_useWOPR As Boolean
    ''' <summary>
    ''' Key of the view last applied by DoViewGrouping: Detailed for the detailed list, Simple for
    ''' any other column name.
    ''' </summary>
    Private m_currentView As String

#Region "Constructors"


    ''' <summary>
    ''' Both constructors take the same Settings, so the caption, images and action keys are
    ''' identical whether or not menu arguments are passed.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        Me.InitializeComponent()
    End Sub

    Public Sub New()
        MyBase.New(Settings, Nothing)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the menu settings from the caption, banner and action keys the base form uses for
    ''' insert, list and record selection. The insert item uses image index 0, which is the "Add"
    ''' image, the only one added to the list. The list and select items pass -1 instead.
    ''' </summary>
    Private Shared Function Settings() As MenuListHelper


        Dim s As New MenuListHelper
        s.Caption = "Directory"
        s.BannerImage = My.Resources.Images.Directory_32
        Dim imageList As New ImageList
        imageList.Images.Add("Add", My.Resources.Images.Directory_16_Add)

        s.ImageList = imageList
        s.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("SetManagement.INSERT.BEGIN", 0, Nothing)
        ' The simple directory list is the default. DoViewGrouping can rebuild the grid from the
        ' detailed list instead.
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("DirectorySimpleList.LIST", -1, Nothing)


        s.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("SetManagement.SELECT", -1, Nothing)

        Return s
    End Function

#End Region

    ''' <summary>
    ''' Registers "Detailed" as the only alternate view. When testOnly is True, it returns True
    ''' without registering anything.
    ''' </summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        If testOnly = True Then Return True
        SetView(ViewKeys.Detailed.ToString, "View Detailed")
        Return True
    End Function

    Public Enum ViewKeys
        Simple
        Detailed
    End Enum

    ''' <summary>
    ''' Maps a view key to the list action the grid is rebuilt from. Only a columnName equal to
    ''' "Detailed" selects DirectoryList.LIST. Any other value, including "Simple", falls back to
    ''' DirectorySimpleList.LIST.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        'columnName is somewhat specific to the view
        Select Case columnName
            Case ViewKeys.Detailed.ToString
                InitForm("DirectoryList.LIST")
                m_currentView = ViewKeys.Detailed.ToString
            Case Else
                'default
                InitForm("DirectorySimpleList.LIST")
                m_currentView = ViewKeys.Simple.ToString
        End Select
    End Sub

    ''' <summary>
    ''' Collects what is needed to open the set management editor. Field reads come from
    ''' m_rowFromPickList when the helper is built with a grid row. Otherwise they come from
    ''' m_drFromServer once LoadDataNeededForShow has succeeded. Reading a data-backed property
    ''' before either source is set throws.
    ''' </summary>
    Friend Class EditRecordHelper

        Private m_rowFromPickList As UltraGridRow
        Private m_drFromServer As DataRow

        ''' <summary>
        ''' Schema object whose Fn resolves the column names used by both the server search and the
        ''' field reads.
        ''' </summary>
        Private m_schSet As New SetManagementList

        Public Sub New()
            m_schSet = New SetManagementList
        End Sub


        Public Sub New(ByVal rowFromPickList As UltraGridRow)
            Me.New()
            m_rowFromPickList = rowFromPickList
        End Sub

        ''' <summary>
        ''' Runs the SetManagement list action filtered to GUID = setMainGuid and keeps the returned
        ''' row as the data source. Returns False if the transfer fails, or if no row comes back,
        ''' after telling the user. A grid row given to the constructor still takes precedence in
        ''' GetDataForField.
        ''' </summary>
        Public Function LoadDataNeededForShow(ByVal setMainGuid As Guid, ByVal parentForm As Form) As Boolean
            Dim stateObj As New ModelState(Unique.CAIRS.Common.Actions.SetManagement.List)

            Dim group As New Search.Group
            group.AddItemToSearch( _
                New Search.Item(m_schSet.Fn(SetManagementList.Fields.GUID), "=", setMainGuid, DbType.Guid))
            stateObj.HashTable(DefaultHashKeys.SearchController_SearchGroup) = group
            If WinController.TransferControl(stateObj, parentForm, True) = False Then
                Return False
            End If
            ' Expects the action to have stored a DataSet under DataSet1. Only its first table is
            ' read.
            Dim dt As DataTable = CType(stateObj.HashTable(DefaultHashKeys.DataSet1), System.Data.DataSet).Tables(0)
            If dt.Rows.Count = 0 Then
                DisplayMessage.ShowMessage(parentForm, "There were no sets found that match the specified criteria.", "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Return False
            End If
            ' If several rows match, only the first is kept.
            m_drFromServer = dt.Rows(0)
            Return True
        End Function

        ''' <summary>
        ''' The pick-list row is checked first, so loading a server row does not change what a
        ''' helper built with a row reads.
        ''' </summary>
        Private ReadOnly Property GetDataForField(ByVal fieldName As String) As Object
            Get
                If m_rowFromPickList Is Nothing = False Then
                    Return m_rowFromPickList.Cells(fieldName).Value
                ElseIf m_drFromServer Is Nothing = False Then
                    Return m_drFromServer(fieldName)
                Else
                    Throw New NullReferenceException("The data source for set management data has not been initialized.")
                End If
            End Get
        End Property

        ''' <summary>
        ''' Asks the switch action for the type of the given switch and casts the value it left
        ''' under the SwitchType key.
        ''' </summary>
        Private Function GetSwitchType(ByVal switchGuid As Guid) As SwitchType
            Dim ms As New ModelState(Actions.Switch.GetMySwitchType)
            ms.HashTable(DefaultHashKeys.Guid) = switchGuid
            WinController.TransferControl(ms)

            Return CType(ms.HashTable(DefaultHashKeys.SwitchType), SwitchType)
        End Function

        ''' <summary>
        ''' Opens the editor for an existing set, and needs a data source because SetMainGuid and
        ''' SwitchGuid read from it. The configuration type picks the action set. Multiline hunt
        ''' primaries and members get hunt group management, speed dial groups get speed dial
        ''' management, and every other type gets configured set device actions.
        ''' </summary>
        Public Function ShowSetRecordFromSettings(ByVal p_CallBack As FrmGenericEditMain.Callback) As Boolean
            Dim setGuid As Guid = SetMainGuid

            Dim frm As FrmSetManagementNew
            Dim setType As SetManagementDerived.ConfigurationType = ConfiguredSet.GetConfigurationType(setGuid)

            ' SwitchGuid here is the property read from the set data, not a parameter.
            Dim switchType As SwitchType = GetSwitchType(SwitchGuid)

            Select Case setType
                Case SetManagementDerived.ConfigurationType.MultilineHuntPrimary, SetManagementDerived.ConfigurationType.MultiLineHuntMember
                    frm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Unique.CAIRS.Common.Actions.MultilineHuntGroupManagment), SwitchGuid, switchType, setType, False)
                Case SetManagementDerived.ConfigurationType.SpeedDialGroup
                    frm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Unique.CAIRS.Common.Actions.SpeedDialGroupManagement), SwitchGuid, switchType, setType, False)
                Case Else
                    frm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Actions.ConfiguredSetDevice), SwitchGuid, switchType, setType, False)
            End Select

            ' This means the set record was already created at some point. It was being added to a work order and then it was selected by use of the Add button.
            frm.WorkOrderInfo = m_WorkOrderInfoObject

            ' Returns whatever ShowForm returns for the set's GUID.
            Return frm.ShowForm(setGuid)
        End Function

        ''' <summary>
        ''' Opens the editor for a new configured set. No source data is read. The work order
        ''' details stored on the helper are forwarded, and Guid.Empty is passed to ShowForm in
        ''' place of a set GUID. When called from CreateNewRecord, none of the work order properties
        ''' have been set, so their defaults are passed.
        ''' </summary>
        Public Function ShowAddNewForm(ByVal p_CallBack As FrmGenericEditMain.Callback) As Boolean

            Dim frm As New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Actions.ConfiguredSetDevice), SetManagementDerived.ConfigurationType.ConfiguredSet)

            ' this is coming from the work order layout for allocating a new set during work order execution
            frm.WorkOrderInfo = m_WorkOrderInfoObject
            frm.WorkOrderNumber = m_WorkOrderNumber
            frm.WorkOrderGUID = m_WorkOrderGUID
            Return frm.ShowForm(Guid.Empty)

        End Function

        ''' <summary>
        ''' Returns 0, converted to SwitchType, when the switch column is DBNull or holds
        ''' Guid.Empty, and makes no server call in that case. Otherwise it asks the switch action
        ''' for the type.
        ''' </summary>
        Public Function SwitchType() As SwitchType

            Dim switchGuidValue As Guid
            ' DBNull cannot be cast to Guid, so it is checked first. On DBNull, switchGuidValue
            ' keeps its default of Guid.Empty.
            If Not GetDataForField(SetManagementList.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                switchGuidValue = CType(GetDataForField(SetManagementList.Fields.SwitchGUID.ToString), Guid)
            End If
            If switchGuidValue = Guid.Empty Then
                Return 0
            End If
            Dim ms As New ModelState(Actions.Switch.GetMySwitchType)
            ms.HashTable.Add(DefaultHashKeys.Guid, switchGuidValue)
            WinController.TransferControl(ms)
            Return CType(ms.HashTable(DefaultHashKeys.SwitchType), SwitchType)
        End Function

        Public ReadOnly Property SetMainGuid() As Guid
            Get
                ' The cast throws InvalidCastException if the GUID column holds DBNull.
                Return CType(GetDataForField(m_schSet.Fn(SetManagementList.Fields.GUID)), Guid)
            End Get
        End Property
        Public ReadOnly Property IsMultiLineHuntMember() As Boolean
            Get
                ' CBool throws if the flag column holds DBNull. ShowSetRecordFromSettings does not
                ' read these flags; it uses the configuration type.
                Return CBool(GetDataForField(m_schSet.Fn(SetManagementList.Fields.IsMultilineHuntMember)))
            End Get
        End Property
        Public ReadOnly Property IsMultiLineHuntPrimary() As Boolean
            Get
                Return CBool(GetDataForField(m_schSet.Fn(SetManagementList.Fields.IsMultilineHuntPrimary)))
            End Get
        End Property
        Public ReadOnly Property IsSpeedDialGroup() As Boolean
            Get
                Return CBool(GetDataForField(m_schSet.Fn(SetManagementList.Fields.IsSpeedDialGroup)))
            End Get
        End Property

        Private m_WorkOrderInfoObject As WorkOrderInfo
        Public Property WorkOrderInfoObject() As WorkOrderInfo
            Get
                Return m_WorkOrderInfoObject
            End Get
            Set(ByVal value As WorkOrderInfo)
                m_WorkOrderInfoObject = value
            End Set
        End Property

        ''' <summary>
        ''' Maps a DBNull switch column to Guid.Empty, so callers need no null check.
        ''' </summary>
        Public ReadOnly Property SwitchGuid() As Guid
            Get
                Dim ret As Object = GetDataForField(m_schSet.Fn(SetManagementList.Fields.SwitchGUID))
                If ret Is DBNull.Value Then
                    Return Guid.Empty
                End If
                Return CType(ret, Guid)
            End Get
        End Property

        Private m_WorkOrderGUID As Guid
        Public Property WorkOrderGUID() As Guid
            Get
                Return m_WorkOrderGUID
            End Get
            Set(ByVal value As Guid)
                m_WorkOrderGUID = value
            End Set
        End Property

        Private m_WorkOrderNumber As String
        Public Property WorkOrderNumber() As String
            Get
                Return m_WorkOrderNumber
            End Get
            Set(ByVal value As String)
                m_WorkOrderNumber = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A helper without a row is enough, because ShowAddNewForm reads no set data.
    ''' </summary>
    Protected Overrides Sub CreateNewRecord()
        Dim h As New EditRecordHelper
        h.ShowAddNewForm(AddressOf CallBack)
    End Sub


    ''' <summary>
    ''' The selected grid row becomes the helper's data source. Any exception from looking up types
    ''' or showing the editor is shown as a message instead of propagating.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim h As New EditRecordHelper(row)
        Try
            h.ShowSetRecordFromSettings(AddressOf CallBack)
        Catch ex As Exception
            DisplayMessage.ShowMessage(ex.Message, MsgBoxStyle.Information, "Error")
        End Try
    End Sub


    Private Function DeleteFunction(ByVal recordGuid As Guid, ByVal owner As Form, ByVal showWarning As Boolean) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Refuses to delete in every case and shows a message instead. Nothing converts to False for
    ''' the Boolean return, so the caller always gets False.
    ''' </summary>
    Protected Overrides Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        DisplayMessage.Show("Configured Sets cannot be deleted from here. Please open the set and click the Delete button.", "Delete " + m_Settings.Caption, MessageBoxButtons.OK, MessageBoxIcon.Question)
        Return Nothing
    End Function

    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
        Dim treeController As UniqueGridTreeController = MyBase.CreateTreeController(listActionKey)
        ' Turns on search on demand on the controller the base class built for this list action.
        treeController.UseSearchOnDemand = True
        Return treeController
    End Function

    ''' <summary>
    ''' Builds the security group anchored on SetManagement and lists the actions this screen relies
    ''' on, all under "Standard Actions". AddActionItemKey entries also give an action type and
    ''' interface type. SetTemplate is the only one registered with InsertKey rather than Standard.
    ''' AddActionClass entries give only the group name.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim sg As New ActionSecurityGroup(New Actions.SetManagement)

        'These 2 actions (according to bug 30010, 8/28/2012) should have only standard access (to reduce complication and user confusion)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.DirectoryOfficial, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.DirectoryUnofficial, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.SetButtonFeaturesDetailed, "Standard Actions")
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.SetTemplate, "Standard Actions", ActionTypes.InsertKey, ActionInterfaceTypes.Basic_Actions)

        sg.AddActionClass(New DirectoryNumberLookup, "Standard Actions")
        sg.AddActionItemKey(New NumberPlan, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.NumberPlanListing, "Standard Actions")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.PortAvailableBySwitchAndSite, "Standard Actions")
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.PortGroup, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.PortDetail, "Standard Actions")

        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeaturesDetailed, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeaturesByPackageDetailed, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.FeaturePackages, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeatureCode, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomField, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionItemKey(New SwitchFeatureCodeCustomFldList, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)

        sg.AddActionClass(New SetDevice, "Standard Actions")
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.FeatureKeyMap, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.Site, "Standard Actions")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.Building, "Standard Actions")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.Connectivity, "Standard Actions")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchRequest, "Standard Actions")
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.Switch, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.SetMainScriptHistory, "Standard Actions")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.SetNotes, "Standard Actions")
        sg.AddActionItemKey(New Unique.CAIRS.Common.Actions.ConfiguredSetsLocation, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Basic_Actions)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.DirectorySimpleList, "Standard Actions")
        Return sg
    End Function

    ''' <summary>
    ''' Reads the Use_Wopr setting in the Switch category and converts the first row's value to
    ''' Boolean. Any failure, including an empty result table, shows an error form and returns
    ''' False.
    ''' </summary>
    Private Function GetUseWopr() As Boolean
        Try

            Dim model As New ModelState(Unique.CAIRS.Common.Actions.SystemSettings.Select)
            model.HashTable.Add(DefaultHashKeys.SystemSettings_Setting_Name, "Use_Wopr")
            model.HashTable.Add(DefaultHashKeys.SystemSettings_Category, "Switch")
            WinController.TransferControl(model)

            Dim ds As DataSet = CType(model.HashTable(DefaultHashKeys.DataSet1), DataSet)

            Return CBool(ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value.ToString))

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)

            Return False
        End Try
    End Function

#Region " REQUIRED TO ENABLE GENERIC METADATA "

    'This one may be overkill but it is the direct correspondence to the action itemss
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            ' A new SetMain schema is created each time the property is read, so generic metadata
            ' uses the set record schema.
            Return New Schema.SetMain
        End Get
    End Property

#End Region

End Class
