' Describes the schema of a table that holds at most one authorization record per CALTETIX
' station: its columns, constraints, relations and indexes. DBFields builds the column list
' through GetFields the first time it is read, then reuses that list. Fn and the default
' DBFieldItem property turn a Fields enum value into the matching column name or DBField. The
' Create* methods take a DataSet that must already hold a table named TableName, because each
' method looks that table up by name. Foreign keys point to CALTETIXStation and
' CALTETIXRealmOrDomain.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CALTETIXStationAuthorization
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is built on every call, and the two ActionClass entries
            ' tie this table to the CALTETIXDevice and CALTETIXStation action classes.
            Dim retVal As New MetaSchemaProperties
            ' SwitchSyncProps.Included is set here and in CALTETIXStationLineParameter, but not in the
            ' two config-file tables.
            retVal.SwitchSyncProps.Included = True
            retVal.ActionClass.Add("CALTETIXDevice")
            retVal.ActionClass.Add("CALTETIXStation")
            Return retVal
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            ' Replaces any existing collection, so a second call would discard the earlier DBField
            ' objects and any settings made on them; DBFields calls this only while m_DbFields is
            ' Nothing.
            m_DbFields = New DBFieldCollection
            ' Each column is named after its Fields enum member, which lets Fn and DBFieldItem
            ' find a column from an enum value.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIXStationGUID.ToString, True, GetType(Guid), , , , , , "The CALTETIX Station reference that this authorization relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Use_Authorization.ToString, True, GetType(Boolean), , DbFieldDefault.[Default], p_fieldDescription:="Indicates whether or not authorization is used for this station."))
            ' Capped at 255 characters and passed False. The description says the account is
            ' needed when CALTETIX_Use_Authorization is on, so that requirement depends on another
            ' column, not on this flag.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Authorization_Account.ToString, False, GetType(String), 255, , , , , "The account or user name for this authorization.  This option needs to be provided if using authorization for this station."))
            ' AddItem is used here instead of Add so the new DBField can be set up inside the With
            ' block; the JsonPassword editor works with the serialized JSON value stored in this
            ' column.
            With m_DbFields.AddItem(New DBField(TableName, Fields.CALTETIX_Authorization_Password.ToString, False, GetType(String), , , , , , "The encrypted password for this station, contained in a serialized JSON object."))
                .CustomEditor = New CustomEditor.JsonPassword
            End With
            ' An optional reference whose relationship comes from
            ' CALTETIXRealmOrDomain.GUIDRelationship; CreateForeignKeyConstraints and
            ' CreateIndexes both use this column.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIXRealmOrDomainGUID.ToString, False, GetType(Guid), , , CALTETIXRealmOrDomain.GUIDRelationship, , , "The realm or domain name reference."))
            ' Stored as a Byte but edited through a dropdown of the Algorithm enum, so the values
            ' it stores must fit in 0 to 255.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Authorization_Algorithm.ToString, True, GetType(Byte), , DbFieldDefault.[Default], , , , "The algorithm used by the 3C to encrypt the authorization password.  When Default is Specified, MD5 will be used.  However, there may be an option in a future release to set the default to another value, if available.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CALTETIXStationAuthorization.Algorithm)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Authorization_Type.ToString, True, GetType(Byte), , DbFieldDefault.[Default], , , , "Determines when the 3C needs to authenticate with the service provider.  When Default is selected, the system currently uses the Both_Respond_and_Challenge option.  However, there may be an option in a future release to set the default to another value, if available.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CALTETIXStationAuthorization.AuthorizationType)))
            m_DbFields.Add(New DBField(TableName, Fields.Save_To_Config_File.ToString, True, GetType(Boolean), , , , , , "Determines whether or not the authorization information is saved to the station's config file."))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    ' GetFields assigns m_DbFields itself and returns that same collection, so
                    ' this line stores the same reference again.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A unique CALTETIXStationGUID makes this table one-to-one with the station, allowing at
            ' most one authorization row per station.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIXStationGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules means that deleting or re-keying a station row deletes or
            ' updates its authorization row with it.
            CALTETIXStation.RelateToGUID(dsNew, TableName, Fn(Fields.CALTETIXStationGUID), Rule.Cascade, Rule.Cascade)
            ' With Rule.None, authorization rows are left as they are when a realm or domain row
            ' is deleted or its key changes.
            CALTETIXRealmOrDomain.RelateToGUID(dsNew, TableName, Fn(Fields.CALTETIXRealmOrDomainGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique because the authorization rows of many stations may point to the same
            ' realm or domain.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIXRealmOrDomainGUID))
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CALTETIXStationAuthorization.Fields) As DBField
            Get
                ' Looks the column up by the enum member's name, so it depends on GetFields having
                ' added a column under that name; reading DBFields here also triggers the
                ' first-time build.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As CALTETIXStationAuthorization.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName = True Then
                    ' For example, Fn(Fields.GUID, True) returns TableName followed by ".GUID",
                    ' while the default returns just "GUID".
                    retVal = TableName & "." & retVal
                End If
                Return retVal
            End Get
        End Property

        ''' <summary>
        ''' Declares the description of this object 
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Tracks the authorization information for the related station."
            End Get
        End Property

        ''' <summary>
        ''' Returns true if the properties or child collection are visible to the user.  If you want the object properties accessible to the used but not the base collection of this object, use Custom Editor
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
