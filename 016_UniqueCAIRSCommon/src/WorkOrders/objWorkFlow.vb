' Holds the serializable data objects for work order workflows and the catalog of component kinds
' a work order can draw on. A workflow owns a list of numbered time frames. Each time frame owns a
' list of work center associations, and each association owns a list of fields. Children get the
' workflow GUID and time frame number as copied values, not as references to their parents, so the
' caller must keep those copies in step. DataComponent and DataField describe component kinds, and
' woDataComponents builds the fixed set of them and flattens their names into a DataSet.
Imports Unique.CAIRS.Common.Schema

Namespace WorkOrders
''' <summary>
''' Root of a workflow, identified by GUID. The lists below it are held by reference, so code
''' holding the list from TimeFrames sees and makes the same changes as the workflow.
''' </summary>
<System.Serializable()> Public Class clsWorkFlow
    Private m_WorkFlow_GUID As Guid
    Private m_DaysToCompletion As Integer
    Private m_IsTroubleWorkFlow As Boolean
    Private m_GUID As Guid
    Private m_WorkFlow_Name As String
    Private m_TimeFrames As List(Of clsWorkFlowTimeFrame)

    ''' <summary>
    ''' Creates a new identity and an empty, non-null time frame list, so callers can Add at once.
    ''' </summary>
    Public Sub New()
        m_GUID = System.Guid.NewGuid
        m_TimeFrames = New List(Of clsWorkFlowTimeFrame)
    End Sub
    ''' <summary>
    ''' Keeps the identity the caller supplies instead of generating one; the time frame list still
    ''' starts empty and must be filled separately.
    ''' </summary>
    Public Sub New(ByVal p_GUID As Guid)
        m_GUID = p_GUID
        m_TimeFrames = New List(Of clsWorkFlowTimeFrame)
    End Sub

    ''' <summary>
    ''' Stored as given with no range check, so zero or negative values are accepted.
    ''' </summary>
    Property DaysToCompletion() As Integer
        Get
            Return m_DaysToCompletion
        End Get
        Set(ByVal value As Integer)
            m_DaysToCompletion = value
        End Set
    End Property

    Property IsTroubleWorkFlow() As Boolean
        Get
            Return m_IsTroubleWorkFlow
        End Get
        Set(ByVal value As Boolean)
            m_IsTroubleWorkFlow = value
        End Set
    End Property
    ''' <summary>
    ''' Changing this does not touch the WorkFlowGUID held by existing time frames, associations or
    ''' fields; they keep the old value until each is updated.
    ''' </summary>
    Property GUID() As Guid
        Get
            Return m_GUID
        End Get
        Set(ByVal value As Guid)
            m_GUID = value
        End Set
    End Property
    Property WorkFlow_Name() As String
        Get
            Return m_WorkFlow_Name
        End Get
        Set(ByVal value As String)
            m_WorkFlow_Name = value
        End Set
    End Property
    ''' <summary>
    ''' The setter swaps in the caller's list by reference. Assigning Nothing leaves the workflow
    ''' with no list, and a later Add through this getter fails with NullReferenceException.
    ''' </summary>
    Property TimeFrames() As List(Of clsWorkFlowTimeFrame)
        Get
            Return m_TimeFrames
        End Get
        Set(ByVal value As List(Of clsWorkFlowTimeFrame))
            m_TimeFrames = value
        End Set
    End Property

End Class
''' <summary>
''' One numbered stage of a workflow. It has no parameterless constructor, so every instance is
''' created with the owning workflow's GUID and a stage number.
''' </summary>
<System.Serializable()> Public Class clsWorkFlowTimeFrame
    Private m_WorkFlowGUID As Guid
    ''' <summary>
    ''' Byte limits stage numbers to 0 through 255; converting a larger Integer into it raises
    ''' OverflowException under Visual Basic's default checked conversions.
    ''' </summary>
    Private m_Time_Frame As Byte
    Private m_NodeKey As String
    Private m_NodeName As String
    Private m_WorkCenters As List(Of clsWorkFlowWorkCenterAssoc)
    ''' <summary>
    ''' Holds the zero value of WorkOrderMain.CurrentStatus until assigned; nothing here derives it
    ''' from the statuses of the stage's work centers.
    ''' </summary>
    Private m_TimeFrameStatus As WorkOrderMain.CurrentStatus

    ''' <summary>
    ''' Only the workflow GUID and stage number are set; NodeKey and NodeName stay Nothing, and
    ''' WorkCenters starts as an empty list.
    ''' </summary>
    Public Sub New(ByVal p_WorkFlowGUID As Guid, ByVal p_TimeFrame As Byte)
        m_WorkFlowGUID = p_WorkFlowGUID
        m_Time_Frame = p_TimeFrame
        m_WorkCenters = New List(Of clsWorkFlowWorkCenterAssoc)
    End Sub
    Property WorkFlowGUID() As Guid
        Get
            Return m_WorkFlowGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkFlowGUID = value
        End Set
    End Property
    Property Time_Frame() As Byte
        Get
            Return m_Time_Frame
        End Get
        Set(ByVal value As Byte)
            m_Time_Frame = value
        End Set
    End Property
    Property NodeKey() As String
        Get
            Return m_NodeKey
        End Get
        Set(ByVal value As String)
            m_NodeKey = value
        End Set
    End Property
    Property NodeName() As String
        Get
            Return m_NodeName
        End Get
        Set(ByVal value As String)
            m_NodeName = value
        End Set
    End Property
    Property TimeFrameStatus() As WorkOrderMain.CurrentStatus
        Get
            Return m_TimeFrameStatus
        End Get
        Set(ByVal value As WorkOrderMain.CurrentStatus)
            m_TimeFrameStatus = value
        End Set
    End Property


    ''' <summary>
    ''' Work centers of this stage. Their own WorkFlowGUID and Time_Frame are separate copies and
    ''' are not checked against this stage's values.
    ''' </summary>
    Property WorkCenters() As List(Of clsWorkFlowWorkCenterAssoc)
        Get
            Return m_WorkCenters
        End Get
        Set(ByVal value As List(Of clsWorkFlowWorkCenterAssoc))
            m_WorkCenters = value
        End Set
    End Property
End Class
''' <summary>
''' Places one work center in one stage of a workflow. Unlike clsWorkFlow, the constructor does not
''' generate GUID, so it stays Guid.Empty until a caller assigns it, and new associations all share
''' that empty value.
''' </summary>
<System.Serializable()> Public Class clsWorkFlowWorkCenterAssoc
    Private m_GUID As Guid
    Private m_WorkFlowGUID As Guid
    Private m_WorkCenterGUID As Guid
    Private m_WorkCenterStatus As WorkOrderMain.CurrentStatus
    Private m_Time_Frame As Byte
    Private m_Optional_Stop As Boolean
    ''' <summary>
    ''' Position of this work center within its stage, 0 through 255. The owning WorkCenters list is
    ''' not sorted by it, so list order and this value can differ.
    ''' </summary>
    Private m_PositionInTimeFrame As Byte
    Private m_WorkFlowFields As List(Of clsWorkFlowField)
    Private m_NodeKey As String
    Private m_NodeName As String

    ''' <summary>
    ''' Workflow GUID, work center GUID and stage number are the same three values each
    ''' clsWorkFlowField takes; passing the same ones down keeps fields matched to their
    ''' association.
    ''' </summary>
    Public Sub New(ByVal p_WorkFlowGUID As Guid, ByVal p_WorkCenterGUID As Guid, ByVal p_TimeFrame As Byte)
        m_WorkFlowGUID = p_WorkFlowGUID
        m_WorkCenterGUID = p_WorkCenterGUID
        m_Time_Frame = p_TimeFrame
        m_WorkFlowFields = New List(Of clsWorkFlowField)
    End Sub

    Property GUID() As Guid
        Get
            Return m_GUID
        End Get
        Set(ByVal value As Guid)
            m_GUID = value
        End Set
    End Property
    Property WorkFlowGUID() As Guid
        Get
            Return m_WorkFlowGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkFlowGUID = value
        End Set
    End Property
    Property WorkCenterGUID() As Guid
        Get
            Return m_WorkCenterGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkCenterGUID = value
        End Set
    End Property
    Property WorkCenterStatus() As WorkOrderMain.CurrentStatus
        Get
            Return m_WorkCenterStatus
        End Get
        Set(ByVal value As WorkOrderMain.CurrentStatus)
            m_WorkCenterStatus = value
        End Set
    End Property
    Property Time_Frame() As Byte
        Get
            Return m_Time_Frame
        End Get
        Set(ByVal value As Byte)
            m_Time_Frame = value
        End Set
    End Property
    Property Optional_Stop() As Boolean
        Get
            Return m_Optional_Stop
        End Get
        Set(ByVal value As Boolean)
            m_Optional_Stop = value
        End Set
    End Property
    Property PositionInTimeFrame() As Byte
        Get
            Return m_PositionInTimeFrame
        End Get
        Set(ByVal value As Byte)
            m_PositionInTimeFrame = value
        End Set
    End Property
    ''' <summary>
    ''' Fields used at this work center in this stage. The list starts empty from the constructor
    ''' and, like the other lists, is replaced by reference through the setter.
    ''' </summary>
    Property WorkFlowFields() As List(Of clsWorkFlowField)
        Get
            Return m_WorkFlowFields
        End Get
        Set(ByVal value As List(Of clsWorkFlowField))
            m_WorkFlowFields = value
        End Set
    End Property
    Property NodeKey() As String
        Get
            Return m_NodeKey
        End Get
        Set(ByVal value As String)
            m_NodeKey = value
        End Set
    End Property
    Property NodeName() As String
        Get
            Return m_NodeName
        End Get
        Set(ByVal value As String)
            m_NodeName = value
        End Set
    End Property
End Class

''' <summary>
''' One data field placed at a work center in a stage. It is keyed by the same workflow GUID, work
''' center GUID and stage number as its association, plus Table_Name and Field_Name naming the
''' column.
''' </summary>
<System.Serializable()> Public Class clsWorkFlowField
    Private m_WorkFlowGUID As Guid
    Private m_WorkCenterGUID As Guid
    Private m_Time_Frame As Byte
    Private m_Field_Name As String
    Private m_Table_Name As String
    ''' <summary>
    ''' Integer here, while PositionInTimeFrame on the association is a Byte, so field positions are
    ''' not limited to 255.
    ''' </summary>
    Private m_Position As Integer
    Private m_IsOptional As Boolean
    Private m_IsComponent As Boolean
    Private m_IsDataGroup As Boolean
    Private m_IsInGroup As Boolean
    Private m_DisplayName As String
    Private m_NodeKey As String
    Private m_NodeName As String

    ''' <summary>
    ''' Sets only the three keys; Table_Name, Field_Name, DisplayName and the node values stay
    ''' Nothing, and every flag stays False until assigned.
    ''' </summary>
    Public Sub New(ByVal p_WorkFlowGUID As Guid, ByVal p_WorkCenterGUID As Guid, ByVal p_TimeFrame As Byte)
        m_WorkFlowGUID = p_WorkFlowGUID
        m_WorkCenterGUID = p_WorkCenterGUID
        m_Time_Frame = p_TimeFrame
    End Sub
    Property WorkFlowGUID() As Guid
        Get
            Return m_WorkFlowGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkFlowGUID = value
        End Set
    End Property
    Property WorkCenterGUID() As Guid
        Get
            Return m_WorkCenterGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkCenterGUID = value
        End Set
    End Property
    Property Time_Frame() As Byte
        Get
            Return m_Time_Frame
        End Get
        Set(ByVal value As Byte)
            m_Time_Frame = value
        End Set
    End Property
    Property Field_Name() As String
        Get
            Return m_Field_Name
        End Get
        Set(ByVal value As String)
            m_Field_Name = value
        End Set
    End Property
    Property Table_Name() As String
        Get
            Return m_Table_Name
        End Get
        Set(ByVal value As String)
            m_Table_Name = value
        End Set
    End Property
    Property Position() As Integer
        Get
            Return m_Position
        End Get
        Set(ByVal value As Integer)
            m_Position = value
        End Set
    End Property
    Property IsOptional() As Boolean
        Get
            Return m_IsOptional
        End Get
        Set(ByVal value As Boolean)
            m_IsOptional = value
        End Set
    End Property
    Property IsComponent() As Boolean
        Get
            Return m_IsComponent
        End Get
        Set(ByVal value As Boolean)
            m_IsComponent = value
        End Set
    End Property
    Property IsDataGroup() As Boolean
        Get
            Return m_IsDataGroup
        End Get
        Set(ByVal value As Boolean)
            m_IsDataGroup = value
        End Set
    End Property
    Property IsInGroup() As Boolean
        Get
            Return m_IsInGroup
        End Get
        Set(ByVal value As Boolean)
            m_IsInGroup = value
        End Set
    End Property
    Property DisplayName() As String
        Get
            Return m_DisplayName
        End Get
        Set(ByVal value As String)
            m_DisplayName = value
        End Set
    End Property
    Property NodeKey() As String
        Get
            Return m_NodeKey
        End Get
        Set(ByVal value As String)
            m_NodeKey = value
        End Set
    End Property
    Property NodeName() As String
        Get
            Return m_NodeName
        End Get
        Set(ByVal value As String)
            m_NodeName = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one kind of record a work order can attach: its name, the screen name used to edit it,
''' a list action key, a view name, its componentType and the DataField that identifies it.
''' </summary>
<Serializable()> Public Class DataComponent
    Private m_EditScreen As String
    Private m_ListAction As String
    Private m_CardViewDisplay As String
    ''' <summary>
    ''' Defaults to Set_Device (0), the enum's zero value, if never assigned.
    ''' </summary>
    Private m_ComponentType As WorkOrders.woDataComponents.componentType
    ''' <summary>
    ''' Nothing until assigned. The woDataComponents properties assign it before setting its
    ''' IsComponent and Display_Name, and that order must stay or those lines fail with a null
    ''' reference.
    ''' </summary>
    Private m_KeyDataField As DataField
    Private m_DataComponent As String
    ''' <summary>
    ''' Only the name is required; every other setting is Nothing until set.
    ''' </summary>
    Sub New(ByVal Name As String)
        m_DataComponent = Name
    End Sub
    Property EditScreen() As String
        Get
            Return m_EditScreen
        End Get
        Set(ByVal value As String)
            m_EditScreen = value
        End Set
    End Property
    Property ListActionKey() As String
        Get
            Return m_ListAction
        End Get
        Set(ByVal value As String)
            m_ListAction = value
        End Set
    End Property
    Property ComponentView() As String
        Get
            Return m_CardViewDisplay
        End Get
        Set(ByVal value As String)
            m_CardViewDisplay = value
        End Set
    End Property
    Property ComponentType() As WorkOrders.woDataComponents.componentType
        Get
            Return m_ComponentType
        End Get
        Set(ByVal value As WorkOrders.woDataComponents.componentType)
            m_ComponentType = value
        End Set
    End Property
    Property KeyDataField() As DataField
        Get
            Return m_KeyDataField
        End Get
        Set(ByVal value As DataField)
            m_KeyDataField = value
        End Set
    End Property
    Property DataComponentName() As String
        Get
            Return m_DataComponent
        End Get
        Set(ByVal value As String)
            m_DataComponent = value
        End Set
    End Property
End Class
''' <summary>
''' Names a group of data fields; it carries only the name, no member list.
''' </summary>
<Serializable()> Public Class DataGroup
    Private m_DataGroupName As String

    Sub New(ByVal name As String)
        m_DataGroupName = name
    End Sub
    Property DataGroupName() As String
        Get
            Return m_DataGroupName
        End Get
        Set(ByVal value As String)
            m_DataGroupName = value
        End Set
    End Property
End Class
''' <summary>
''' Describes one column by Field_Name and Table_Name, with display, type, length and relation
''' settings. Dependent_Fields and ParentDataField can form a tree, but they are not linked: adding
''' a field to Dependent_Fields does not set its ParentDataField, so the caller sets both sides.
''' </summary>
<Serializable()> Public Class DataField
    Private m_Field_Name As String
    Private m_IsComponent As Boolean
    Private m_IsDataGroup As Boolean
    Private m_IsInGroup As Boolean
    Private m_Display_Name As String
    ''' <summary>
    ''' A System.Type for the value, kept apart from CustomDataType, a Byte code whose values are
    ''' not defined in this class.
    ''' </summary>
    Private m_Data_Type As Type
    Private m_CustomDataType As Byte
    Private m_Data_Length As Integer
    Private m_Table_Name As String
    Private m_Reservable As Boolean
    Private m_IsOptional As Boolean
    Private m_Related_Field As String
    Private m_Related_Table As String
    Private m_Reference_Field As String

    Private m_DependentFields As List(Of DataField)
    Private m_parentDataField As DataField
    ''' <summary>
    ''' Field and table names are the only required values. The dependent list starts empty and
    ''' ParentDataField stays Nothing, so a new field is a root.
    ''' </summary>
    Sub New(ByVal fieldName As String, ByVal tableName As String)
        m_Field_Name = fieldName
        m_Table_Name = tableName
        m_DependentFields = New List(Of DataField)
    End Sub
    Property Field_Name() As String
        Get
            Return m_Field_Name
        End Get
        Set(ByVal value As String)
            m_Field_Name = value
        End Set
    End Property
    Property IsComponent() As Boolean
        Get
            Return m_IsComponent
        End Get
        Set(ByVal value As Boolean)
            m_IsComponent = value
        End Set
    End Property
    Property IsDataGroup() As Boolean
        Get
            Return m_IsDataGroup
        End Get
        Set(ByVal value As Boolean)
            m_IsDataGroup = value
        End Set
    End Property
    Property IsInGroup() As Boolean
        Get
            Return m_IsInGroup
        End Get
        Set(ByVal value As Boolean)
            m_IsInGroup = value
        End Set
    End Property
    Property Display_Name() As String
        Get
            Return m_Display_Name
        End Get
        Set(ByVal value As String)
            m_Display_Name = value
        End Set
    End Property
    Property Data_Type() As Type
        Get
            Return m_Data_Type
        End Get
        Set(ByVal value As Type)
            m_Data_Type = value
        End Set
    End Property
    Property CustomDataType() As Byte
        Get
            Return m_CustomDataType
        End Get
        Set(ByVal value As Byte)
            m_CustomDataType = value
        End Set
    End Property
    Property Data_Length() As Integer
        Get
            Return m_Data_Length
        End Get
        Set(ByVal value As Integer)
            m_Data_Length = value
        End Set
    End Property
    Property Table_Name() As String
        Get
            Return m_Table_Name
        End Get
        Set(ByVal value As String)
            m_Table_Name = value
        End Set
    End Property
    Property Reservable() As Boolean
        Get
            Return m_Reservable
        End Get
        Set(ByVal value As Boolean)
            m_Reservable = value
        End Set
    End Property
    Property IsOptional() As Boolean
        Get
            Return m_IsOptional
        End Get
        Set(ByVal value As Boolean)
            m_IsOptional = value
        End Set
    End Property
    Property Related_Field() As String
        Get
            Return m_Related_Field
        End Get
        Set(ByVal value As String)
            m_Related_Field = value
        End Set
    End Property
    Property Related_Table() As String
        Get
            Return m_Related_Table
        End Get
        Set(ByVal value As String)
            m_Related_Table = value
        End Set
    End Property
    Property Reference_Field() As String
        Get
            Return m_Reference_Field
        End Get
        Set(ByVal value As String)
            m_Reference_Field = value
        End Set
    End Property
    Property Dependent_Fields() As List(Of DataField)
        Get
            Return m_DependentFields
        End Get
        Set(ByVal value As List(Of DataField))
            m_DependentFields = value
        End Set
    End Property
    Property ParentDataField() As DataField
        Get
            Return m_parentDataField
        End Get
        Set(ByVal value As DataField)
            m_parentDataField = value
        End Set
    End Property
End Class
''' <summary>
''' A table and field pair with a FieldInUse flag that the constructor starts at False.
''' </summary>
<Serializable()> Public Class DataRequiredFields
    Private m_TableName As String
    Private m_FieldName As String
    Private M_FieldInUse As Boolean
    Sub New(ByVal fieldName As String, ByVal tableName As String)
        m_FieldName = fieldName
        m_TableName = tableName
        M_FieldInUse = False
    End Sub
    Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    Property FieldName() As String
        Get
            Return m_FieldName
        End Get
        Set(ByVal value As String)
            m_FieldName = value
        End Set
    End Property
    Property FieldInUse() As Boolean
        Get
            Return M_FieldInUse
        End Get
        Set(ByVal value As Boolean)
            M_FieldInUse = value
        End Set
    End Property

End Class
<Serializable()> Public Class ComponentDataTable
    Private m_TableName As String

    Sub New(ByVal p_TableName As String)
        m_TableName = p_TableName
    End Sub
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

End Class

''' <summary>
''' A stage with a fixed number and name, plus a settable status and work center list.
''' </summary>
<Serializable()> Public Class ModelTimeFrame
    Private m_number As Integer
    Private m_Name As String
    Private m_workCenterList As List(Of ModelWorkCenter)
    Private m_TimeFrameStatus As WorkOrderMain.CurrentStatus


    ''' <summary>
    ''' This overload leaves WorkCenters as Nothing, so readers must check for it or assign a list
    ''' before adding.
    ''' </summary>
    Public Sub New(ByVal timeFrameNumber As Integer, ByVal timeFrameName As String)
        m_number = timeFrameNumber
        m_Name = timeFrameName
    End Sub
    ''' <summary>
    ''' Stores the caller's list by reference, so later changes to that list show up here. Passing
    ''' Nothing has the same effect as the shorter overload.
    ''' </summary>
    Public Sub New(ByVal timeFrameNumber As Integer, ByVal timeFrameName As String, ByVal workCenterList As List(Of ModelWorkCenter))
        m_number = timeFrameNumber
        m_Name = timeFrameName
        m_workCenterList = workCenterList
    End Sub
    ''' <summary>
    ''' Number and Name have no setters, so they are fixed once constructed.
    ''' </summary>
    ReadOnly Property Number() As Integer
        Get
            Return m_number
        End Get
    End Property
    ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property
    Public Property TimeFrameStatus() As WorkOrderMain.CurrentStatus
        Get
            Return m_TimeFrameStatus
        End Get
        Set(ByVal value As WorkOrderMain.CurrentStatus)
            m_TimeFrameStatus = value
        End Set
    End Property
    Property WorkCenters() As List(Of ModelWorkCenter)
        Get
            Return m_workCenterList
        End Get
        Set(ByVal value As List(Of ModelWorkCenter))
            m_workCenterList = value
        End Set
    End Property
End Class

''' <summary>
''' A work center as shown within a stage. ID, Name and PositionInTimeFrame are read-only and fixed
''' by the constructor; Status, Notes, parent stage and field data are settable.
''' </summary>
<Serializable()> Public Class ModelWorkCenter
    Private m_ID As Guid
    Private m_name As String
    Private m_status As WorkOrderMain.CurrentStatus
    Private m_Notes As String
    ''' <summary>
    ''' Back reference to the stage. ModelTimeFrame does not set it when a work center is put in its
    ''' list, so it stays Nothing until assigned.
    ''' </summary>
    Private m_TimeFrame As ModelTimeFrame
    Private m_positionInTimeFrame As Integer
    ''' <summary>
    ''' Nothing until set; no tables or columns are defined for it here.
    ''' </summary>
    Private m_workCenterData As DataSet

    Public Sub New(ByVal workCenterID As Guid, ByVal workCenterName As String, ByVal workCenterStatus As WorkOrderMain.CurrentStatus, ByVal positionInTimeFrame As Integer)
        m_ID = workCenterID
        m_name = workCenterName
        ' Goes through the Status property, whose setter only stores the value, so the result
        ' equals assigning m_status directly.
        Me.Status = workCenterStatus
        m_positionInTimeFrame = positionInTimeFrame
    End Sub
    ReadOnly Property ID() As Guid
        Get
            Return m_ID
        End Get
    End Property
    ReadOnly Property Name() As String
        Get
            Return m_name
        End Get
    End Property
    Property Status() As WorkOrderMain.CurrentStatus
        Get
            Return m_status
        End Get
        Set(ByVal value As WorkOrderMain.CurrentStatus)
            m_status = value
        End Set
    End Property
    Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal value As String)
            m_Notes = value
        End Set
    End Property
    Property TimeFrame() As ModelTimeFrame
        Get
            Return m_TimeFrame
        End Get
        Set(ByVal value As ModelTimeFrame)
            m_TimeFrame = value
        End Set
    End Property
    ReadOnly Property PositionInTimeFrame() As Integer
        Get
            Return m_positionInTimeFrame
        End Get
    End Property
    Property WorkCenterFieldData() As DataSet
        Get
            Return m_workCenterData
        End Get
        Set(ByVal value As DataSet)
            m_workCenterData = value
        End Set
    End Property

End Class

''' <summary>
''' Catalog of the component kinds. Each property builds and returns a new DataComponent on every
''' read, so two reads give separate objects and changes to one never reach the next.
''' </summary>
<System.Serializable()> Public Class woDataComponents

    ''' <summary>
    ''' Public entry point; builds a new DataSet on every call.
    ''' </summary>
    Public Shared Function GetComponentDataSet() As DataSet
        Dim data As DataSet
        data = MakeComponentSet()
        Return data
    End Function
    ''' <summary>
    ''' Builds a DataSet with one table holding one String column, Component, and one row per
    ''' catalog entry in list order. With the current list that is 13 rows: Account, then Circuit,
    ''' then SetDevice (the name SetMain carries), ending with BulkImportProject. Only the names
    ''' survive; screen, view, type and key field are dropped.
    ''' </summary>
    Private Shared Function MakeComponentSet() As DataSet
        Dim ds As DataSet
        Dim dt As DataTable
        Dim components As List(Of DataComponent)
        Dim dr As DataRow

        ds = New DataSet
        dt = New DataTable
        components = AddComponentsToWorkFlowCustomField()


        dt.Columns.Add("Component", GetType(String))

        With dt
            For Each comp As DataComponent In components
                dr = .NewRow
                dr("Component") = comp.DataComponentName
                dt.Rows.Add(dr)
            Next
        End With


        ' Lookups of this table by name must use this exact text, space included.
        dt.TableName = "Data Components"
        ds.Tables.Add(dt)

        Return ds
    End Function
    ''' <summary>
    ''' An instance is needed because the catalog properties are instance members. The order of the
    ''' Add calls is the row order of the DataSet, and enum values HGs through NotApplicable have no
    ''' entry here.
    ''' </summary>
    Private Shared Function AddComponentsToWorkFlowCustomField() As List(Of DataComponent)
        Dim compTypes As New woDataComponents
        Dim compList As New List(Of DataComponent)

        compList.Add(compTypes.Account)
        compList.Add(compTypes.Circuit)
        compList.Add(compTypes.SetMain)
        compList.Add(compTypes.Subscriber)
        compList.Add(compTypes.CellPhone)
        compList.Add(compTypes.AuthCode)
        compList.Add(compTypes.General)
        compList.Add(compTypes.LandRadio)
        compList.Add(compTypes.AS5300Set)
        compList.Add(compTypes.CiscoSet)
        compList.Add(compTypes.Hardware)
        compList.Add(compTypes.StandardSetDevice)
        compList.Add(compTypes.StandardSetImportProject)

        Return compList


    End Function
    ''' <summary>
    ''' The component's name is SetDevice, not SetMain, and that name is what appears in the
    ''' Component column.
    ''' </summary>
    ReadOnly Property SetMain() As DataComponent
        Get
            Dim c As New DataComponent("SetDevice")
            c.ComponentType = componentType.Set_Device
            c.ComponentView = "WorkOrderDataField"
            c.EditScreen = "CAIRS.Frm_SetManagement"
            c.ListActionKey = "SetManagement.LIST"
            ' Most entries key on a field named Component in the component's own table; Account is
            ' the exception and uses Account in BillingAccount.
            c.KeyDataField = New DataField("Component", "SetDevice")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Set Device Component"
            Return c
        End Get
    End Property
    ReadOnly Property Circuit() As DataComponent
        Get
            Dim c As New DataComponent("Circuit")
            c.ComponentType = componentType.Circuit
            c.ComponentView = "CircuitList"
            c.EditScreen = "CAIRS.Frm_Circuit"
            c.ListActionKey = "Circuit.LIST.BySite"
            c.KeyDataField = New DataField("Component", "Circuit")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Circuit Component"
            Return c
        End Get
    End Property
    ReadOnly Property Subscriber() As DataComponent
        Get
            Dim c As New DataComponent("Subscriber")
            ' The view name comes from a new SubscriberMain schema object's TableName, so it
            ' follows that class rather than a literal here; Hardware, StandardSetDevice and
            ' StandardSetImportProject read theirs the same way.
            Dim s As New SubscriberMain
            c.ComponentType = componentType.Subscriber
            c.ComponentView = s.TableName.ToString
            c.EditScreen = "CAIRS.Frm_SubscriberMain"
            c.ListActionKey = "Subscribers.LIST.BySite"
            c.KeyDataField = New DataField("Component", "SubscriberMain")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Subscriber Component"
            Return c
        End Get
    End Property
    ReadOnly Property Hardware() As DataComponent
        Get
            Dim c As New DataComponent("Hardware")
            Dim hw As New Hardware
            c.ComponentType = componentType.Hardware
            c.ComponentView = hw.TableName.ToString
            c.EditScreen = "CAIRS.FrmHardwareMain"
            c.ListActionKey = "Hardware.LIST"
            c.KeyDataField = New DataField("Component", "Hardware")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Hardware Component"
            Return c
        End Get
    End Property
    ReadOnly Property StandardSetDevice() As DataComponent
        Get
            Dim c As New DataComponent("StandardSetDevice")
            Dim stdDevice As New Schema.StandardSetDevice
            c.ComponentType = componentType.Standard_Set_Device
            c.ComponentView = stdDevice.TableName.ToString
            c.EditScreen = "CAIRS.FrmStandardSetMain"
            c.ListActionKey = "StandardSetDevice.LIST"
            c.KeyDataField = New DataField("Component", "StandardSetDevice")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Standard Set Device Component"
            Return c
        End Get
    End Property
    ReadOnly Property StandardSetImportProject() As DataComponent
        Get
            ' Under the property name StandardSetImportProject, this returns BulkImportProject
            ' with type Bulk_Import_Project; the local stdDevice holds a BulkImportProject schema
            ' object.
            Dim c As New DataComponent("BulkImportProject")
            Dim stdDevice As New Schema.BulkImportProject
            c.ComponentType = componentType.Bulk_Import_Project
            c.ComponentView = stdDevice.TableName.ToString
            c.EditScreen = "CAIRS.FrmStandardSetImportProjectMain"
            c.ListActionKey = "BulkImportProject.LIST"
            c.KeyDataField = New DataField("Component", "BulkImportProject")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Bulk Import Project Component"
            Return c
        End Get
    End Property
    ReadOnly Property Account() As DataComponent
        Get
            Dim c As New DataComponent("Account")
            c.ComponentType = componentType.Account
            ' Reads a shared TblName without creating a schema instance, as AuthCode does.
            c.ComponentView = Schema.BillingAccount.TblName
            c.EditScreen = "CAIRS.Frm_Accounts"
            c.ListActionKey = "BillingAccount.LIST"
            c.KeyDataField = New DataField("Account", "BillingAccount")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Billing Account Component"
            Return c
        End Get
    End Property
    ReadOnly Property CellPhone() As DataComponent
        Get
            Dim c As New DataComponent("CellPhone")
            c.ComponentType = componentType.Cell_Phone
            c.ComponentView = "CellPhoneMain"
            c.EditScreen = "Cairs.FrmCellPhoneMain"
            c.ListActionKey = "CellPhone.LIST"
            c.KeyDataField = New DataField("Component", "CellPhoneMain")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Cell Phone Component"
            Return c
        End Get
    End Property
    ReadOnly Property AuthCode() As DataComponent
        Get
            Dim c As New DataComponent("AuthCode")
            c.ComponentType = componentType.Auth_Code
            c.ComponentView = Schema.AuthorizationCode.TblName
            c.EditScreen = "Cairs.FrmAuthCodeMain"
            c.ListActionKey = "AuthorizationCodes.LIST"
            c.KeyDataField = New DataField("Component", "AuthorizationCode")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Authorization Code"
            Return c
        End Get
    End Property

    ReadOnly Property General() As DataComponent
        Get
            Dim c As New DataComponent("General")
            c.ComponentType = componentType.General
            c.ComponentView = "General_Task_Main"
            c.EditScreen = "Cairs.FrmGeneralTaskMain"
            c.ListActionKey = "GeneralTask.LIST"
            c.KeyDataField = New DataField("Component", "GeneralTaskMain")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "General Task"
            Return c
        End Get
    End Property

    ReadOnly Property LandRadio() As DataComponent
        Get
            Dim c As New DataComponent("LandRadio")
            c.ComponentType = componentType.Land_Radio
            c.ComponentView = "LandRadio"
            c.EditScreen = "Cairs.FrmLandRadioMain"
            c.ListActionKey = "LandRadio.LIST"
            c.KeyDataField = New DataField("Component", "LandRadio")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Land Radio"
            Return c
        End Get
    End Property
    ReadOnly Property AS5300Set() As DataComponent
        Get
            Dim c As New DataComponent("AS5300Set")
            c.ComponentType = componentType.AS5300Set
            c.ComponentView = "AS5300MenuList"
            c.EditScreen = "Cairs.FrmAS5300Main"
            c.ListActionKey = "AS5300Phone.LIST"
            c.KeyDataField = New DataField("Component", "AS5300MenuList")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "AS5300 Set"
            Return c
        End Get
    End Property

    ReadOnly Property CiscoSet() As DataComponent
        Get
            Dim c As New DataComponent("CiscoSet")
            c.ComponentType = componentType.CiscoSet
            c.ComponentView = "CiscoPhone"
            c.EditScreen = "Cairs.FrmCiscoPhoneMain"
            c.ListActionKey = "CiscoPhone.LIST"
            c.KeyDataField = New DataField("Component", "CiscoPhone")
            c.KeyDataField.IsComponent = True
            c.KeyDataField.Display_Name = "Cisco Set"
            Return c
        End Get
    End Property

    ''' <summary>
    ''' Stored as a Byte with explicit numbers, so reordering members keeps each value; values 0
    ''' through 19 are in use.
    ''' </summary>
    Public Enum componentType As Byte
        Set_Device = 0
        Circuit = 1
        Subscriber = 2
        Account = 3
        Cell_Phone = 4
        Auth_Code = 5
        General = 6
        Land_Radio = 7
        AS5300Set = 8
        CiscoSet = 9
        Hardware = 10
        Standard_Set_Device = 11
        Bulk_Import_Project = 12
        ''' <summary>
        ''' Values 13 through 18 have no matching catalog property in this class, so they never
        ''' appear in GetComponentDataSet.
        ''' </summary>
        HGs = 13
        SBCServers = 14
        VMBox = 15
        ESTACareSquadOrderAssoc = 16
        SetRelocateAssoc = 17
        SetReactivateAssoc = 18
        ' A record the work order is built from that is none of the above (set management's "open a work order"); next free value.
        NotApplicable = 19
    End Enum

End Class
End Namespace
