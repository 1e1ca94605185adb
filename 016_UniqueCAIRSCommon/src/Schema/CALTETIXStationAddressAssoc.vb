' Defines the schema of the table that links stations to addresses, with one row per station and
' address pair plus flags and a priority for that pair. GetFields lists the columns, DBFields
' caches them per instance, and Fn turns Fields members into the column names used by the
' constraint, foreign key and index methods. CreateTableConstraints allows each pair only once.
' CreateForeignKeyConstraints ties every row to its switch, its station and its address, cascading
' from the station and address ends only. Rows therefore depend on the station and address tables
' being present in the same DataSet.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class CALTETIXStationAddressAssoc
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        ''' <summary>
        ''' This is the link table between stations and addresses. It is flagged for sync as both an
        ''' association and a child. Unlike CALTETIXUser and CALTETIXLan, it lists no FieldsNeededBySync.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim r As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Included, ChildIncluded and IsAssociation are all set, while AssociationIncluded,
            ' which CALTETIXUser sets, keeps its default here.
            r.SwitchSyncProps.Included = True
            r.SwitchSyncProps.ChildIncluded = True
            r.SwitchSyncProps.IsAssociation = True
            ' The action classes name both ends of the link plus the device class, all as literal
            ' strings.
            r.ActionClass.Add("CALTETIXAddress")
            r.ActionClass.Add("CALTETIXDevice")
            r.ActionClass.Add("CALTETIXStation")
            Return r
        End Function
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' GUID is filled by DbFieldDefault.NewGUID, while the station and address pair is the
            ' key that CreateTableConstraints enforces.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewGUID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NoDefault, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))
            ' This field definition carries no relationship object. Its only tie to CALTETIXStation is
            ' the foreign key made in CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIXStationGUID.ToString, True, GetType(Guid)))

            ' This filter is built on this table's SwitchGUID column and attached to the address
            ' reference below, the same way CALTETIXUser does for profiles.
            Dim AddressFieldSchema As New Utilities.DBField.SchemaRelationshipFilter(Utilities.DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired, {Fn(CALTETIXStationAddressAssoc.Fields.SwitchGUID)})
            ' The address relationship comes from CALTETIXAddress.GUIDRelationship, and the filter
            ' goes in the last argument. The skipped positions keep their defaults.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIXAddressGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NoDefault, CALTETIXAddress.GUIDRelationship, , , , , , , AddressFieldSchema))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_Station_Address_Is_Primary_Address.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_Station_Address_Is_Owner.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_Station_Address_Do_Not_Disturb.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_Station_Address_Message_Waiting.ToString, True, GetType(Boolean)))
            ' The priority is the only Integer column here, and unlike every other column in this
            ' table it passes False as the third constructor argument.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_Station_Address_Group_Priority.ToString, False, GetType(Integer)))

            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built by GetFields on the first read and then reused for this
                ' instance only.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXStationAddressAssoc.Fields.GUID)})
            ' A station may link to many addresses and an address to many stations, but a given
            ' pair may appear only once. For example, (St1,A1) and (St1,A2) are accepted, while a
            ' second (St1,A1) is rejected. SwitchGUID is not part of this key.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID), Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The switch link uses Rule.None for both rules, so switch changes do not flow to
            ' these rows through this relation.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(CALTETIXStationAddressAssoc.Fields.SwitchGUID), Rule.None, Rule.None)
            ' Cascade is passed for both rules, so deleting a station or address row is meant to
            ' remove its link rows, and changing its GUID is meant to rewrite the matching column
            ' here.
            CALTETIXStation.RelateToGUID(dsNew, TableName, Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID), Rule.Cascade, Rule.Cascade)
            CALTETIXAddress.RelateToGUID(dsNew, TableName, Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' CALTETIXStationGUID gets no separate index because it is the leading column of the unique
        ''' pair key. Address and switch lookups each get a non-unique index.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Each index covers one column, so a lookup by address alone or by switch alone has
            ' its own index.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(CALTETIXStationAddressAssoc.Fields.SwitchGUID)})
        End Sub

        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIXStationGUID
            CALTETIXAddressGUID
            CALTETIX_Station_Address_Is_Primary_Address
            CALTETIX_Station_Address_Is_Owner
            CALTETIX_Station_Address_Do_Not_Disturb
            CALTETIX_Station_Address_Message_Waiting
            CALTETIX_Station_Address_Group_Priority
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' The lookup key is the enum name, which matches the name each column was added
                ' under in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim r As String
                r = WhichField.ToString
                ' Example: Fn(Fields.CALTETIXAddressGUID, True) returns TableName &
                ' ".CALTETIXAddressGUID", and without the flag it returns just
                ' "CALTETIXAddressGUID".
                If IncludeTableInName Then r = TableName & "." & r
                Return r
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "The addresses related to a station in the CALTETIX, and related properties."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

            ' The temporary instance is used only for TableName and Fn, so its field collection is
            ' never built. An empty string is passed as the constraint name.
            Dim sct As New CALTETIXStationAddressAssoc

            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sct.TableName, p_GUIDFieldToRelate, sct.Fn(CALTETIXStationAddressAssoc.Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

    End Class

End Namespace
