' Describes the pickup group table synced from a switch, with only three columns: GUID, SwitchGUID
' and the group name. DBFields builds the column list lazily, Fn turns a Fields member into its
' column name, and the constraint methods apply keys to a DataSet table named TableName. Other
' schemas reference this table's GUID through RelateToGUID or GUIDRelationship.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
    Partial Public Class CALTETIXPickupGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Called by DBFields only while m_DbFields is Nothing. Every call replaces the collection
        ''' with a new one built in Fields order.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TblName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))                    'Default field
            m_DbFields.Add(New DBField(TblName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NewSequential, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Pickup_Group_Name.ToString, True, GetType(String), 200))

            Return m_DbFields
        End Function
        ''' <summary>
        ''' The sync entry needs the pickup group name and SwitchGUID, the pair that
        ''' CreateTableConstraints makes unique together.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oProperties As New DBSchema.MetaSchemaProperties
            oProperties.ActionClass.Add(TblName)
            oProperties.ActionClass.Add("CALTETIXDevice")
            oProperties.ActionClass.Add("CALTETIXStation")
            oProperties.SwitchSyncProps.Included = True
            oProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Pickup_Group_Name))
            oProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))
            Return oProperties
        End Function


        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' With this pair, a pickup group name may repeat across switches but not within one.
            ' Two rows with equal SwitchGUID and equal name break the constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.CALTETIX_Pickup_Group_Name)})

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both the delete rule and the update rule passed for the SwitchGUID link are
            ' Rule.None.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' The key is WhichField.ToString. A Fields member with no matching column added in
        ''' GetFields has no entry in the collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.SwitchGUID) gives "SwitchGUID". Passing True prefixes TblName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName Then sFieldName = TableName & "." & sFieldName
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim Tbl As New CAIRS.Common.Schema.CALTETIXPickupGroup
            ' The new instance serves only to supply TableName and the GUID column name for the
            ' foreign key from the caller's column.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Tbl.TableName, p_GUIDFieldToRelate, Tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Schema As New CAIRS.Common.Schema.CALTETIXPickupGroup
            ' The relationship keys on GUID and names the pickup group name column alongside it.
            Dim NewItem As New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, New String() {Fields.CALTETIX_Pickup_Group_Name.ToString})
            Return NewItem
        End Function
        ''' <summary>
        ''' Member names are used as column names in GetFields, Fn and DBFieldItem, so renaming a
        ''' member renames the column. The numeric values are not used here.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIX_Pickup_Group_Name
        End Enum
    End Class
End Namespace
