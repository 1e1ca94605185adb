' Describes a database view that lists AS5300 phones with their switch and each equipment or
' service item assigned to them: quantity, adjusted costs, install and delete dates, serial
' number, location and notes. GetFields builds the column list under names from the Fields enum,
' and ViewFields caches it. CreateViewSelectQueryText uses that cached list for the SELECT clause,
' then appends a chain of joins and a filter on the assignment's Item_Type. GetMetaProperties tags
' the view with the "SetManagement" action class, and Fn and ViewFieldItem map a Fields value to a
' column name or field definition.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports System.Text
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid.RowLayoutDesigner
Imports Infragistics.Shared
Imports Infragistics.Documents.Excel
Imports Unique.Utilities
Imports Unique.CoreBase.Root.BusinessCore
Imports Unique.CUtil
Imports System.ComponentModel.Design
Imports Unique.Utilities.ClsExpression
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class View
    Partial Public Class AS5300EquipmentServicesView
        Implements IClsDatabaseView
        Implements Global.Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, with "SetManagement" as the one action
        ''' class added.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("SetManagement")
            Return props
        End Function
        ''' <summary>
        ''' Stores each source field under its Fields alias, which can rename it: BillableCost's
        ''' Equipment_or_Service_Name becomes "Equipment_Name", and BillableCostType's
        ''' Equipment_Or_Service_Type becomes "EquipmentServiceType". The schema members
        ''' BillableCost, BillableItem and BilledAssignmentItem are used together with the
        ''' EquipmentService field enums.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim schema As New ViewSchema()
            Dim m_DbFields As New Utilities.DBFieldCollection
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.First_Name), Fields.First_Name.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.Last_Name), Fields.Last_Name.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.User_Directory_Number), Fields.Directory_Number.ToString)
            m_DbFields.Add(schema.BillableCostType(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.EquipmentServiceType.ToString)
            m_DbFields.Add(schema.BillableCost(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)

            ' Costs, dates, location and notes are read from the BilledAssignmentItem row, so each
            ' assigned item carries its own values. Only the serial number comes from
            ' BillableItem.
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost), Fields.Adjusted_One_Time_Cost.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost), Fields.Adjusted_Recurring_Cost.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)
            m_DbFields.Add(schema.BillableItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Location), Fields.Location.ToString)
            m_DbFields.Add(schema.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Notes), Fields.Notes.ToString)

            Return m_DbFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim strSQLBuilder As New StringBuilder(1024)
                ' The columns come from the cached ViewFields, and databaseType affects only this
                ' clause.
                strSQLBuilder.Append(View.CreateSelectClause(ViewFields, databaseType))
                strSQLBuilder.Append([FROM])
                Dim schema As New ViewSchema()
                Dim joinsQ As New DAOSqlJoin(strSQLBuilder)

                ' The inner join on Switch drops phones that have no matching switch. The joins
                ' after it are left outer, and each starts from a table joined just before it, so
                ' their order matters.
                joinsQ.AddInnerJoin("AS5300Phone", schema.AS5300Phone.Fn(AS5300Phone.Fields.SwitchGUID), Switch.TblName, schema.Switch.Fn(Switch.Fields.GUID))
                joinsQ.AddLeftOuterJoin("AS5300Phone", schema.AS5300Phone.Fn(AS5300Phone.Fields.User_Directory_Number), schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name))
                ' This gives one row per assigned item. A phone with three items yields three
                ' rows, and a phone with none yields one row whose item, cost and type columns are
                ' null.
                joinsQ.AddLeftOuterJoin(schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), schema.BilledAssignmentItem.TableName, schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
                joinsQ.AddLeftOuterJoin(schema.BilledAssignmentItem.TableName, schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), schema.BillableItem.TableName, schema.BillableItem.Fn(EquipmentServiceItem.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.BillableItem.TableName, schema.BillableItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), schema.BillableCost.TableName, schema.BillableCost.Fn(EquipmentServiceMain.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.BillableCost.TableName, schema.BillableCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), schema.BillableCostType.TableName, schema.BillableCostType.Fn(EquipmentServiceType.Fields.GUID))

                ' Keeps rows whose assignment Item_Type is 12 or is null, and the null case covers
                ' phones with no assignment. There is no date condition, so items that have a
                ' Delete_Date are still listed.
                strSQLBuilder.Append([WHERE])
                strSQLBuilder.Append("( ")
                strSQLBuilder.Append(ADOMod.SQLExpr(schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type), "=", CByte(12), GetType(Byte)))
                strSQLBuilder.Append([OR] & schema.BilledAssignment.TableName & "." & schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type).ToString & " IS NULL)")


                Return strSQLBuilder.ToString
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.Notes, True) returns "AS5300EquipmentServicesView.Notes", and without the flag
        ''' it returns just "Notes".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "AS5300EquipmentServicesView." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' ViewName and TableOrViewName both return ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built on the first call and then reused, so every caller shares one collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
            Get
                ' Goes through ViewFields so the collection exists before the lookup. The key is
                ' the enum name used as the alias in GetFields.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are both column aliases and lookup keys, so renaming one changes the
        ''' query's column name.
        ''' </summary>
        Public Enum Fields
            GUID
            Switch_Name
            First_Name
            Last_Name
            Directory_Number
            EquipmentServiceType
            Equipment_Name
            Quantity
            Adjusted_One_Time_Cost
            Adjusted_Recurring_Cost
            Install_Date
            Delete_Date
            Serial_Number
            Location
            Notes
        End Enum
    End Class
End Class
End Namespace
