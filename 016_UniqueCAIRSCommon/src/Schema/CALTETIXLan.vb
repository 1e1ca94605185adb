' Defines the schema of the synced LAN table: its column list, its two unique keys, its link to
' the switch record and its sync metadata. DBFields builds the column collection from GetFields on
' first read and keeps it for that instance. TableName and Fn supply the names that the constraint
' methods and the two shared helpers pass on to ADOMod. The Fields enum member names are also the
' column names, so renaming a member renames the column everywhere it is used.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class CALTETIXLan
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        ''' <summary>
        ''' Sync metadata. The sync needs CALTETIX_LAN_Name and SwitchGUID, the same pair that forms the
        ''' per-switch unique key below. Unlike CALTETIXUser, AssociationIncluded is not set here.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim r As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Action class names are literal strings, so nothing at compile time checks them
            ' against real class or table names.
            r.ActionClass.Add("CALTETIX_LAN")
            r.ActionClass.Add("CALTETIXDevice")
            r.ActionClass.Add("CALTETIXStation")
            r.SwitchSyncProps.Included = True
            r.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXLan.Fields.CALTETIX_LAN_Name))
            r.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXLan.Fields.SwitchGUID))
            Return r
        End Function
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection

            ' The field is assigned here as well as returned, so calling GetFields again would
            ' replace any collection already cached.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewGUID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NoDefault, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))

            ' Each column name is the enum member's ToString. For example,
            ' Fields.CALTETIX_LAN_Name gives "CALTETIX_LAN_Name", which is the same key that
            ' DBFieldItem looks up.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_LAN_Name.ToString, True, GetType(String), 200, , , , , "The name of the LAN."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_LAN_Is_Default.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_LAN_PSTN_Failover.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_LAN_Inter_LAN_Calls.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_LAN_Public.ToString, True, GetType(Boolean)))

            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read on an instance runs GetFields, and later reads return the cached
                ' collection. Every new instance starts with Nothing here, including the ones the
                ' shared helpers create.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID alone is unique. The second key lets different switches each have a LAN with
            ' the same name but rejects a repeat under one switch: (S1,"Main") and (S2,"Main")
            ' both pass, while a second (S1,"Main") fails.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXLan.Fields.GUID)})
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXLan.Fields.SwitchGUID), Fn(CALTETIXLan.Fields.CALTETIX_LAN_Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None is passed for both delete and update, so this relation carries no change
            ' from the switch row to the LAN rows.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(CALTETIXLan.Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIX_LAN_Name
            CALTETIX_LAN_Is_Default
            CALTETIX_LAN_PSTN_Failover
            CALTETIX_LAN_Inter_LAN_Calls
            CALTETIX_LAN_Public
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Every Fields member is added in GetFields under its ToString name, so each enum
                ' value has a matching column here.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim r As String
                r = WhichField.ToString
                ' Example: Fn(Fields.SwitchGUID) returns "SwitchGUID", and with IncludeTableInName
                ' = True it returns TableName & ".SwitchGUID".
                If IncludeTableInName Then r = TableName & "." & r
                Return r
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Sync from CALTETIX LAN"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Used by other tables to point a Guid column at CALTETIXLan.GUID. The temporary instance
        ''' supplies only the names, and the constraint name is left empty.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

            ' Only TableName and Fn are used on this instance, and neither reads DBFields, so the
            ' field collection is never built here.
            Dim sct As New CALTETIXLan

            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sct.TableName, p_GUIDFieldToRelate, sct.Fn(CALTETIXLan.Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub
        ''' <summary>
        ''' Describes references to this table. It is keyed on GUID, with CALTETIX_LAN_Name listed
        ''' alongside.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim sct As New CALTETIXLan

            ' Each call makes a fresh instance for the relationship, and the array holds the one
            ' extra column name.
            Return New DBField.SchemaRelationship(sct, CALTETIXLan.Fields.GUID.ToString, {CALTETIXLan.Fields.CALTETIX_LAN_Name.ToString})

        End Function

    End Class

End Namespace
