' Describes the emergency group table that holds rows synced from a switch: a GUID key, a
' SwitchGUID link to the switch record, and name, number and caller ID text columns. Column names
' come from the Fields enum through Fn. DBFields builds the field list once, on first access.
' CreateTableConstraints and CreateForeignKeyConstraints each expect a DataSet that already
' contains a table named TableName. RelateToGUID and GUIDRelationship let other schemas point one
' of their columns at this table's GUID.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema


    Partial Public Class CALTETIXEmergencyGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Rebuilds m_DbFields from scratch on every call. DBFields calls it only while m_DbFields
        ''' is Nothing, so the list is built once per instance. Each column name is the matching
        ''' Fields member's name, so the enum and this list must stay in step.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TblName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
            ' SwitchGUID carries Switch.GUIDRelationship metadata. The DataSet foreign key for
            ' this column is added separately, in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TblName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NewSequential, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Emergency_Group_Name.ToString, False, GetType(String), 200))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Emergency_Group_Number.ToString, False, GetType(String), 50))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Emergency_Group_CallerId.ToString, False, GetType(String), 50))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Lists this table, CALTETIXDevice and CALTETIXStation as action classes. It enters the
        ''' table in switch sync, needing the group name and SwitchGUID, which are the same two
        ''' columns that form the composite unique key.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oProperties As New DBSchema.MetaSchemaProperties
            oProperties.ActionClass.Add(TblName)
            oProperties.ActionClass.Add("CALTETIXDevice")
            oProperties.ActionClass.Add("CALTETIXStation")
            oProperties.SwitchSyncProps.Included = True
            oProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Emergency_Group_Name))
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
            ' GUID alone must be unique. The second constraint makes the name unique per switch:
            ' two rows both named Main are accepted under different SwitchGUID values but rejected
            ' under the same one.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.CALTETIX_Emergency_Group_Name)})

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links SwitchGUID to the switch table, passing Rule.None as both the delete rule and
            ' the update rule.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Looks the field up by the enum member's name, so it can find only members that GetFields
        ''' added.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName Then sFieldName = TableName & "." & sFieldName
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Holds the sync data from the CALTETIX Emergency Group."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim Tbl As New CAIRS.Common.Schema.CALTETIXEmergencyGroup
            ' Creates an instance only to read TableName and the GUID column name. It then adds a
            ' foreign key from the caller's table and column to this table's GUID.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Tbl.TableName, p_GUIDFieldToRelate, Tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Schema As New CAIRS.Common.Schema.CALTETIXEmergencyGroup
            ' Pairs this table's GUID key column with the emergency group name column.
            Dim NewItem As New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, New String() {Fields.CALTETIX_Emergency_Group_Name.ToString})
            Return NewItem
        End Function
        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIX_Emergency_Group_Name
            CALTETIX_Emergency_Group_Number
            CALTETIX_Emergency_Group_CallerId
        End Enum
    End Class


End Namespace
