' Defines the schema of a table that keeps dated one-time and recurring prices for each billable
' cost. Columns are built once, on the first read of DBFields, in Fields order. Fn and DBFieldItem
' find a column by its enum member's name, so each enum name must match the name used when that
' column was added. The constraint and foreign-key methods need a DataSet that already holds this
' table, and they tie each row to a billable cost through EquipmentServiceMain with cascading
' rules.
Imports Unique.Utilities

Namespace Schema
    Public Class EquipmentServicePricingHistory : Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("EquipmentServiceMain")
            Return props
        End Function
        Public Const TblName As String = "Equipment_Service_Pricing_History"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Adds each column under its Fields member name, stores the collection in m_DbFields and
        ''' also returns it. DBFields calls this only while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
                .Add(New DBField(TableName, Fields.BillableCostGUID.ToString, True, GetType(Guid), 0, , , , , "Identifies the Billable Cost Equipment or Service."))
                .Add(New DBField(TableName, Fields.One_Time_Cost.ToString, True, GetType(Decimal), 0, DbFieldDefault.Zero, , , , "Provides the One Time Cost for each equipment or service."))
                .Add(New DBField(TableName, Fields.Recurring_Cost.ToString, True, GetType(Decimal), 0, DbFieldDefault.Zero, , , , "Provides the Recurring Cost for each equipment or service."))
                .Add(New DBField(TableName, Fields.Cost_Start_Date.ToString, True, GetType(DateTime), 0, , , , , "Start date for this related cost."))
                .Add(New DBField(TableName, Fields.Cost_End_Date.ToString, False, GetType(DateTime), 0, , , , , "End date for this related cost."))
                .Add(New DBField(TableName, Fields.Equipment_Service_Contract_ID.ToString, False, GetType(String), 50, , , , , "Contract information related to pricing."))

                .Add(New DBField(TableName, Fields.Pricing_History_Misc_1.ToString, False, GetType(String), 100, , , , , "Misc field 1"))
                .Add(New DBField(TableName, Fields.Pricing_History_Misc_2.ToString, False, GetType(String), 100, , , , , "Misc field 2"))
                .Add(New DBField(TableName, Fields.Pricing_History_Misc_3.ToString, False, GetType(String), 100, , , , , "Misc field 3"))
                .Add(New DBField(TableName, Fields.Pricing_History_Misc_4.ToString, False, GetType(String), 100, , , , , "Misc field 4"))
                .Add(New DBField(TableName, Fields.Pricing_History_Misc_5.ToString, False, GetType(String), 100, , , , , "Misc field 5"))

            End With

            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read fills m_DbFields and later reads reuse that same collection, so
                ' anything changed on it stays for the life of this instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Reads dsNew.Tables(TableName), so the table must be in the DataSet before this runs.
            ' The second constraint spans BillableCostGUID and Cost_Start_Date together: one
            ' billable cost may have many price rows, but at most one for each start date.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillableCostGUID), Fn(Fields.Cost_Start_Date))

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Rule.Cascade for both rules. Deleting or re-keying the billable cost
            ' therefore carries through to its price history rows.
            EquipmentServiceMain.RelateToBillableCost(dsNew, TableName, Fn(Fields.BillableCostGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Member names double as column keys. GetFields adds each column as Fields.X.ToString and
        ''' DBFieldItem looks it up the same way, so renaming a member renames the key on both
        ''' sides.
        ''' </summary>
        Public Enum Fields
            GUID
            BillableCostGUID
            One_Time_Cost
            Recurring_Cost

            Cost_Start_Date
            Cost_End_Date
            Equipment_Service_Contract_ID

            Pricing_History_Misc_1
            Pricing_History_Misc_2
            Pricing_History_Misc_3
            Pricing_History_Misc_4
            Pricing_History_Misc_5
        End Enum

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Recurring_Cost, True) returns
                ' "Equipment_Service_Pricing_History." followed by that field's PermName. Without
                ' the flag only the PermName comes back.
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Historical pricing of Billable Cost Equipment and Services."
            End Get
        End Property
    End Class
End Namespace
