' Holds three classes: a serializable work-order asset reservation that queries and inserts
' reservation rows, a serializable holder of settings for one workflow component, and a grid
' helper that refills the switch and building dropdowns of a work-order row whenever its site
' changes. Database work goes through a ModelState: keys go into its HashTable,
' WinController.TransferControl runs the action named by its ActionKey, and results are read back
' from the same HashTable under "DataSet" or "DataTable".
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

<Serializable()>
Public Class clsAssetReservation
    Private m_WorkOrderGUID As System.Guid
    Private m_ItemGUID As System.Guid
    ''' <summary>
    ''' Written to the AssetType column when a reservation row is inserted.
    ''' </summary>
    Private m_ItemType As Schema.WorkOrderAssetReservation.AssetTypes
    Private m_ReserveDate As Date
    ''' <summary>
    ''' Written to the TempReservation column on insert; stays False unless set through the
    ''' property, because the constructor does not set it.
    ''' </summary>
    Private m_TempReservation As Boolean

    Public Property WorkOrderGUID() As System.Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal Value As System.Guid)
            m_WorkOrderGUID = Value
        End Set
    End Property
    Public Property ItemGUID() As System.Guid
        Get
            Return m_ItemGUID
        End Get
        Set(ByVal Value As System.Guid)
            m_ItemGUID = Value
        End Set
    End Property
    Public Property ItemType() As Schema.WorkOrderAssetReservation.AssetTypes
        Get
            Return m_ItemType
        End Get
        Set(ByVal Value As Schema.WorkOrderAssetReservation.AssetTypes)
            m_ItemType = Value
        End Set
    End Property
    Public Property ReserveDate() As Date
        Get
            Return m_ReserveDate
        End Get
        Set(ByVal Value As Date)
            m_ReserveDate = Value
        End Set
    End Property
    Public Property TempReservation As Boolean
        Get
            Return m_TempReservation
        End Get
        Set(ByVal value As Boolean)
            m_TempReservation = value
        End Set
    End Property

    ''' <summary>
    ''' Sets only the three identifying values; ReserveDate keeps the Date default and
    ''' TempReservation stays False until assigned.
    ''' </summary>
    Public Sub New(ByVal woGUID As Guid, _
                   ByVal itemGUID As Guid, _
                   ByVal assetType As Schema.WorkOrderAssetReservation.AssetTypes)
        Me.m_WorkOrderGUID = woGUID
        Me.m_ItemGUID = itemGUID
        Me.m_ItemType = assetType
    End Sub

    Public Function ReserveItem() As Boolean
        Return True
    End Function

    Public Function IsAvailable() As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Returns True when the first table of the returned DataSet is empty, meaning no reservation
    ''' row matched this item and work order. For example, one matching row gives a count of 1 and
    ''' the result False.
    ''' </summary>
    Private Function Available() As Boolean

        'Check resource availablity

        Dim objModelState As ModelState = New ModelState("WorkOrderAssetReservations.SELECT")

        objModelState.HashTable.Add("ItemGUID", m_ItemGUID)
        objModelState.HashTable.Add("WorkOrderGUID", m_WorkOrderGUID)

        ' Any failure in the transfer is rethrown as UniqueException with the original as its
        ' inner exception, so callers handle a single exception type.
        Try
            WinController.TransferControl(objModelState)
        Catch ex As Exception
            Throw New UniqueException("Having trouble reserving a work order asset, call for help please.", ex)
        End Try

        ' Expects the controller to have stored a DataSet with at least one table under "DataSet";
        ' if the key is absent, CType yields Nothing and the Tables access throws.
        Dim objDs As DataSet = CType(objModelState.HashTable.Item("DataSet"), DataSet)
        Dim objDt As DataTable = objDs.Tables(0)


        If objDt.Rows.Count = 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Inserts in two steps: the BEGIN action loads the reservation table into the ModelState, a
    ''' row is filled and added, and the same ModelState is then sent again under the INSERT action.
    ''' </summary>
    Private Function ReserveAsset() As Boolean


        'Make reservation for resources

        Dim objModelState As ModelState

        ' This first transfer is not inside a Try, so its exceptions reach the caller without
        ' being wrapped.
        objModelState = New ModelState("WorkOrderAssetReservations.INSERT.BEGIN")
        WinController.TransferControl(objModelState)

        ' Used only to turn field enum values into column names through Fn.
        Dim objWorkOrderAssetReservation As Schema.WorkOrderAssetReservation = New Schema.WorkOrderAssetReservation()

        Dim objDs As DataSet = CType(objModelState.HashTable.Item("DataSet"), DataSet)
        Dim objDt As DataTable = objDs.Tables(0)
        Dim objRow As DataRow


        ' NewRow gives a row shaped like the table's columns, but it belongs to the table only
        ' after Rows.Add below.
        objRow = objDt.NewRow()

        objRow.Item(objWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.WorkOrderGUID)) = m_WorkOrderGUID
        objRow.Item(objWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.AssetGUID)) = m_ItemGUID
        objRow.Item(objWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.AssetType)) = m_ItemType
        ' The reserved time is the clock reading at the moment the row is built.
        objRow.Item(objWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.ReservedTime)) = System.DateTime.Now
        objRow.Item(objWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.TempReservation)) = m_TempReservation


        objDt.Rows.Add(objRow)

        ' Reusing the same ModelState keeps the DataSet, now holding the added row, in the
        ' HashTable for the INSERT action.
        objModelState.ActionKey = "WorkOrderAssetReservations.INSERT"

        Try
            WinController.TransferControl(objModelState)
        Catch ex As Exception
            Throw New UniqueException("Having trouble reserving a work order asset, call for help please.", ex)
        End Try

        ' Reached only if the insert did not throw.
        Return True
    End Function

End Class
''' <summary>
''' Plain serializable holder for one component; the constructor sets the name and clears IsActive
''' and IsConfigured, while the count, list action, edit form and data source keep their defaults
''' until assigned.
''' </summary>
<Serializable()>
Public Class ClsComponent
#Region "Enums"
    Enum ComponentTypes
        Account
        Circuit
        SetDevice
        Subscriber
        CellPhone
        AuthCode
        General
        LandRadio
        AS5300Set
        CiscoSet
        Hardware
        StandardSetDevice
        BulkImportProject
    End Enum
#End Region
#Region "Properties"
    Private _mIsActive As Boolean
    Private _mComponentCount As Integer
    Private _mIsConfigured As Boolean
    Private _mName As String
    Private _mListAction As String
    Private _mEditForm As String
    Private _mDataSource As DataSet

    Public Property IsActive() As Boolean
        Get
            Return _mIsActive
        End Get
        Set(ByVal value As Boolean)
            _mIsActive = value
        End Set
    End Property
    Public Property ComponentCount() As Integer
        Get
            Return _mComponentCount
        End Get
        Set(ByVal value As Integer)
            _mComponentCount = value
        End Set
    End Property
    Public Property IsConfigured() As Boolean
        Get
            Return _mIsConfigured
        End Get
        Set(ByVal value As Boolean)
            _mIsConfigured = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _mName
        End Get
        Set(ByVal value As String)
            _mName = value
        End Set
    End Property
    Public Property ListAction() As String
        Get
            Return _mListAction
        End Get
        Set(ByVal value As String)
            _mListAction = value
        End Set
    End Property
    Public Property EditForm() As String
        Get
            Return _mEditForm
        End Get
        Set(ByVal value As String)
            _mEditForm = value
        End Set
    End Property
    Public Property DataSource() As DataSet
        Get
            Return _mDataSource
        End Get
        Set(ByVal value As DataSet)
            _mDataSource = value
        End Set
    End Property
#End Region
#Region "Constructor"
    Public Sub New(ByVal componentName As String)

        _mIsActive = False
        _mIsConfigured = False
        _mName = componentName

    End Sub

#End Region

End Class

''' <summary>
''' Keeps a work-order grid's switch and building dropdowns in step with the chosen site; because
''' the control field is declared WithEvents, the Handles clause below attaches to the grid event.
''' </summary>
Public Class WorkOrderAMCDropdownManager

    Private WithEvents m_amcWorkOrder As AddModifyDisplayControl
    Private m_parentForm As Form
    Private m_dsWorkOrder As DataSet
    Private m_fnBuildingGUID As String
    Private m_fnSiteGuid As String
    Private m_fnSwitchGuid As String

    ''' <summary>
    ''' useProjectSchema picks the column keys from the WorkProject schema instead of the
    ''' WorkOrderAdjustable view; the keys are enum names turned into text and must match the grid's
    ''' column keys.
    ''' </summary>
    Public Sub New(ByVal amcWorkOrder As AddModifyDisplayControl, ByVal parentForm As Form, ByVal dsWorkOrder As DataSet, Optional ByVal useProjectSchema As Boolean = False)
        Me.m_amcWorkOrder = amcWorkOrder
        Me.m_parentForm = parentForm
        Me.m_dsWorkOrder = dsWorkOrder

        If useProjectSchema Then
            Me.m_fnBuildingGUID = Unique.CAIRS.Common.Schema.WorkProject.Fields.BuildingGuid.ToString()
            Me.m_fnSiteGuid = Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGuid.ToString()
            Me.m_fnSwitchGuid = Unique.CAIRS.Common.Schema.WorkProject.Fields.SwitchGuid.ToString()
        Else
            Me.m_fnBuildingGUID = Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable.Fields.BuildingGuid.ToString()
            Me.m_fnSiteGuid = Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable.Fields.SiteGuid.ToString()
            Me.m_fnSwitchGuid = Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable.Fields.SwitchGuid.ToString()
        End If

    End Sub

    ''' <summary>
    ''' The site cell's Tag stores the last value seen, as text, so the dropdowns are rebuilt only
    ''' when the site really changes. First edit: Tag is Nothing, the value is stored, and a Guid
    ''' value triggers a rebuild. Re-entering the same Guid finds Tag equal to the value and does
    ''' nothing. A non-Guid value such as DBNull updates the Tag but skips the rebuild.
    ''' </summary>
    Private Sub m_amcWorkOrder_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_amcWorkOrder.GridAfterCellUpdate
        If e.Cell.Column.Key = Me.m_fnSiteGuid Then

            If e.Cell.Tag Is Nothing Then
                e.Cell.Tag = e.Cell.Value.ToString

                If TypeOf e.Cell.Value Is Guid Then UpdateDropDowns(CType(e.Cell.Value, Guid), e)
            Else
                If e.Cell.Tag.ToString <> e.Cell.Value.ToString Then
                    e.Cell.Tag = e.Cell.Value.ToString
                    If TypeOf e.Cell.Value Is Guid Then UpdateDropDowns(CType(e.Cell.Value, Guid), e)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A single ModelState serves both lookups; Site_GUID stays in its HashTable and is reused for
    ''' the building query.
    ''' </summary>
    Private Sub UpdateDropDowns(ByVal siteGUID As Guid, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)

        ' Get switches for the selected site and build the switch dropdown
        Dim mstateSwitch As New ModelState("Maintenance.LIST.SwitchBySite")
        mstateSwitch.HashTable.Add("Site_GUID", siteGUID)

        ' When the transfer returns False, the switch dropdown is left as it was.
        If WinController.TransferControl(mstateSwitch, m_parentForm, True) Then
            Dim dtSwitchList As DataTable = CType(mstateSwitch.HashTable.Item("DataTable"), DataTable)
            ApplySwitchDropDown(dtSwitchList, e)
            ' Removing the switch table ensures that the building lookup does not find it still
            ' stored under the same key.
            mstateSwitch.HashTable.Remove("DataTable")
        End If

        ' Get buildings for the selected site and build the buildings dropdown
        mstateSwitch.ActionKey = "Maintenance.LIST.BuildingBySite"

        If WinController.TransferControl(mstateSwitch, m_parentForm, True) Then
            Dim dtBldglist As DataTable = CType(mstateSwitch.HashTable.Item("DataTable"), DataTable)
            ApplyBuildingDropDown(dtBldglist, e)
        End If

    End Sub
    ''' <summary>
    ''' When the work-order DataSet holds a dropdown table for the switch column, the switches
    ''' returned for the new site become the cell's value list, and the cell is cleared to DBNull so
    ''' no switch from the old site stays selected. Otherwise the cell gets an empty dropdown and
    ''' Guid.Empty.
    ''' </summary>
    Private Sub ApplySwitchDropDown(ByVal dtSwitchList As DataTable, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)

        Dim switchTableName As String = Displays.DropDownTableName(Me.m_fnSwitchGuid)

        If Me.m_dsWorkOrder.Tables.Contains(switchTableName) Then
            Dim valueList As Infragistics.Win.IValueList = Displays.BuildDropdownFromDataTable(dtSwitchList)
            e.Cell.Row.Cells(Me.m_fnSwitchGuid).Value = DBNull.Value
            e.Cell.Row.Cells(Me.m_fnSwitchGuid).ValueList = valueList
        Else
            Displays.BuildEmptyDropdownForCell(Me.m_amcWorkOrder.TheGrid, e.Cell.Row.Cells(Me.m_fnSwitchGuid))
            e.Cell.Row.Cells(Me.m_fnSwitchGuid).Value = Guid.Empty
        End If



    End Sub
    ''' <summary>
    ''' Same pattern for the building column: when a dropdown table exists, the cell gets the site's
    ''' buildings and a DBNull value; otherwise it gets an empty dropdown and Guid.Empty.
    ''' </summary>
    Private Sub ApplyBuildingDropDown(ByVal dtBldglist As DataTable, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)

        Dim bldgTableName As String = Displays.DropDownTableName(Me.m_fnBuildingGUID)

        If Me.m_dsWorkOrder.Tables.Contains(bldgTableName) Then
            Dim valueList As Infragistics.Win.IValueList = Displays.BuildDropdownFromDataTable(dtBldglist)
            e.Cell.Row.Cells(Me.m_fnBuildingGUID).Value = DBNull.Value
            e.Cell.Row.Cells(Me.m_fnBuildingGUID).ValueList = valueList
        Else
            Displays.BuildEmptyDropdownForCell(Me.m_amcWorkOrder.TheGrid, e.Cell.Row.Cells(Me.m_fnBuildingGUID))
            e.Cell.Row.Cells(Me.m_fnBuildingGUID).Value = Guid.Empty
        End If

    End Sub


End Class
