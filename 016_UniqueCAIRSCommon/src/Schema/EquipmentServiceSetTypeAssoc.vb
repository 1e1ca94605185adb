' Defines the association table that pairs a billable cost with a set type, both held as GUIDs.
' DBFields builds the two columns once on first access, and Fn, SQLJoin and DBFieldItem resolve
' them by Fields member name. The constraints let each billable cost appear in only one row. The
' foreign keys cascade from both the set type table and the billable cost table.
Imports Unique.Utilities

Namespace Schema
    Public Class EquipmentServiceSetTypeAssoc : Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("EquipmentServiceMain")
            Return props
        End Function
        Public Const TblName As String = "Equipment_Service_Set_Type_Assoc"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                ' SetTypeGUID carries a relationship from SetType built with "Set_Type_Name".
                ' BillableCostGUID carries none here; its link is made only in
                ' CreateForeignKeyConstraints.
                .Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(Guid), 0, , SetType.GUIDRelationship("Set_Type_Name")))
                .Add(New DBField(TableName, Fields.BillableCostGUID.ToString, True, GetType(Guid), 0, , , , , "Identifies the Billable Cost."))

            End With

            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Both constraints read dsNew.Tables(TableName), so the table must exist first. The
            ' second constraint, on BillableCostGUID alone, is the tighter rule: the same cost
            ' cannot be paired with two set types.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillableCostGUID), Fn(Fields.SetTypeGUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillableCostGUID))

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both keys pass Rule.Cascade twice. Removing or re-keying either a set type or a
            ' billable cost carries through to its association rows.
            SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.Cascade, Rule.Cascade)
            EquipmentServiceMain.RelateToBillableCost(dsNew, TableName, Fn(Fields.BillableCostGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Public Enum Fields
            SetTypeGUID
            BillableCostGUID
        End Enum

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                ' With IncludeTableInName the result is "Equipment_Service_Set_Type_Assoc." plus
                ' the PermName; SQLJoin always asks for this qualified form.
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Builds a join condition from the table-qualified column, and uses Operator. For
        ''' example, Operator "=" and Value "X.GUID" yield
        ''' "Equipment_Service_Set_Type_Assoc.&lt;PermName&gt;=X.GUID".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Establishes the Association between Billing Costs and the Set Type."
            End Get
        End Property
    End Class
End Namespace
