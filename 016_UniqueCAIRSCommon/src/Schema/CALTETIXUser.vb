' Defines the schema of the synced user table. It has a GUID key, a domain name that is unique per
' switch, foreign keys to the switch and to a profile, and sync metadata that also declares
' relationships to subscriber and sync-request data. DBFields builds the column list from
' GetFields on first read and keeps it per instance. Fn and TableName give the names that every
' constraint method and both shared helpers hand to ADOMod. The entries in CustomRelationshipList
' exist only as metadata, because CreateForeignKeyConstraints builds DataSet foreign keys for the
' switch and profile columns alone.
Imports Unique.Utilities


Imports Unique.Meta

Namespace Schema

    Partial Public Class CALTETIXUser
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        ''' <summary>
        ''' Sync metadata for this table. Besides this table, the action classes list CALTETIXDevice and
        ''' CALTETIXStation. The two columns the sync reads below are the same pair that forms the
        ''' per-switch unique key in CreateTableConstraints.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim r As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' The first action class is TblName itself, where the LAN table writes a literal
            ' string in the same spot.
            r.ActionClass.Add(TblName)
            r.ActionClass.Add("CALTETIXDevice")
            r.ActionClass.Add("CALTETIXStation")
            r.SwitchSyncProps.Included = True
            r.SwitchSyncProps.AssociationIncluded = True
            ' wierd specific fields for ASSOC type
            r.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXUser.Fields.CALTETIX_User_Domain_Name))
            r.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXUser.Fields.SwitchGUID))
            ' Pairs the user's domain name with SubscriberMain.User_Name as a ForeignKeyDefinition
            ' in metadata only. No DataSet constraint is made for it in this class, so an
            ' unmatched domain name is not rejected here.
            r.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(CALTETIXUser.Fields.CALTETIX_User_Domain_Name), "SubscriberMain", SubscriberMain.Fields.User_Name.ToString))
            ' Pairs this table's GUID with SwitchSyncRequest.SyncRecordGUID, again only in the
            ' metadata list.
            r.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(CALTETIXUser.Fields.GUID), "SwitchSyncRequest", SwitchSyncRequest.Fields.SyncRecordGUID.ToString))
            Return r
        End Function
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewGUID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NoDefault, Common.Schema.Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))

            ' String columns pass a number in the fifth position (84 for the domain name, 64 for
            ' the first and last names, 255 for the phonetic names), while the flag and Guid
            ' columns leave it out.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Domain_Name.ToString, True, GetType(String), 84))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_First_Name.ToString, True, GetType(String), 64))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Last_Name.ToString, True, GetType(String), 64))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Sync_With_PDC.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Phonetic_First_Name.ToString, True, GetType(String), 255))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Phonetic_Last_Name.ToString, True, GetType(String), 255))

            ' This filter is built on this table's SwitchGUID column and is attached
            ' to the profile reference on the next line.
            Dim ProfileFieldSchema As New Utilities.DBField.SchemaRelationshipFilter(Utilities.DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired, {Fn(CALTETIXUser.Fields.SwitchGUID)})
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIXUserProfileGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NoDefault, CALTETIXProfile.GUIDRelationship, , , , , , , ProfileFieldSchema))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Administrator.ToString, True, GetType(Boolean)))
            ' The two licensing flags pass False as the third argument, where every other column
            ' in this table passes True.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Licensed.ToString, False, GetType(Boolean)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CALTETIX_User_Licensed_Mailbox_User.ToString, False, GetType(Boolean)))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Built on first read and then cached. Each New CALTETIXUser builds its own collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXUser.Fields.GUID)})
            ' Two switches may each hold a user with the same domain name, but one switch may not
            ' hold it twice. For example, (S1,"x") and (S2,"x") pass, while a second (S1,"x")
            ' fails.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CALTETIXUser.Fields.SwitchGUID), Fn(CALTETIXUser.Fields.CALTETIX_User_Domain_Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None is passed for both rules, so this relation carries no change from the
            ' switch row to its users.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(CALTETIXUser.Fields.SwitchGUID), Rule.None, Rule.None)
            ' The profile link also uses Rule.None, so deleting or re-keying a profile is not
            ' cascaded to users, unlike the cascading links of the station-address table.
            CALTETIXProfile.RelateToGUID(dsNew, TableName, Fn(CALTETIXUser.Fields.CALTETIXUserProfileGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIX_User_Domain_Name
            CALTETIX_User_First_Name
            CALTETIX_User_Last_Name
            CALTETIX_User_Sync_With_PDC
            CALTETIX_User_Phonetic_First_Name
            CALTETIX_User_Phonetic_Last_Name
            CALTETIXUserProfileGUID
            CALTETIX_User_Administrator
            CALTETIX_User_Licensed
            CALTETIX_User_Licensed_Mailbox_User
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Each Fields value maps to the column that GetFields added under the same
                ' ToString name.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim r As String
                r = WhichField.ToString
                ' Example: Fn(Fields.CALTETIX_User_Domain_Name) returns
                ' "CALTETIX_User_Domain_Name", and with IncludeTableInName = True it returns
                ' TableName & ".CALTETIX_User_Domain_Name".
                If IncludeTableInName Then r = TableName & "." & r
                Return r
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Lets another table point one of its columns at CALTETIXUser.GUID. The instance only supplies
        ''' the table and key names, and an empty string is passed as the constraint name.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

            ' Only TableName and Fn are read from this instance, so DBFields, and with it
            ' GetFields, is never run here.
            Dim sct As New CALTETIXUser

            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sct.TableName, p_GUIDFieldToRelate, sct.Fn(CALTETIXUser.Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub
        ''' <summary>
        ''' Describes references to this table for other tables' DBField definitions. It is keyed on
        ''' GUID, with CALTETIX_User_Domain_Name listed alongside.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim sct As New CALTETIXUser

            ' Each call makes a fresh instance for the relationship, and the array holds only the
            ' domain name column.
            Return New DBField.SchemaRelationship(sct, CALTETIXUser.Fields.GUID.ToString, {CALTETIXUser.Fields.CALTETIX_User_Domain_Name.ToString})

        End Function

    End Class

End Namespace
