' Describes an association table that links a standard directory record to an address record for a
' switch, and also stores the address ID as text. The directory and address links exist only in
' the custom relationship list of the meta properties. CreateForeignKeyConstraints gives only
' SwitchGUID a relation. DBFields builds the columns lazily, and Fn and DBFieldItem reach them by
' Fields member name.
Namespace Schema

    Partial Public Class StandardDirectoryCALTETIXAddressAssoc
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns all meta properties associated with this table.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

            Dim mMetaProperties As New Meta.DBSchema.MetaSchemaProperties

            ' Two literal action class names are registered here, and ChildIncluded is then set
            ' for switch sync.
            mMetaProperties.ActionClass.Add("StandardDirectory")
            mMetaProperties.ActionClass.Add("CALTETIXAddress")
            mMetaProperties.SwitchSyncProps.ChildIncluded = True
            ' Both links point at the GUID column of the related table and exist as metadata only.
            mMetaProperties.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.StandardDirectoryGUID), "StandardDirectory", StandardDirectory.Fields.GUID.ToString()))
            mMetaProperties.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.CALTETIXAddressGUID), "CALTETIXAddress", CALTETIXAddress.Fields.GUID.ToString()))
            Return mMetaProperties

        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CreateGuid))
                .Add(New Utilities.DBField(TableName, Fields.StandardDirectoryGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "Related standard directory record, if the record exists."))
                .Add(New Utilities.DBField(TableName, Fields.CALTETIXAddressGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "Related CALTETIX Address, if the record exists."))
                ' CALTETIXAddressID is the only text column, with a length of 255, and no
                ' constraint or index is created for it.
                .Add(New Utilities.DBField(TableName, Fields.CALTETIXAddressID.ToString, False, GetType(String), 255, Utilities.DbFieldDefault.Nothing, , , Utilities.DBField.SqlAggregateType.Sum, "Related CALTETIX Address ID in switch, if the record exists."))
                .Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing, , , Utilities.DBField.SqlAggregateType.Sum, "Reference to the switch related to the CALTETIX record."))
            End With
            Return m_DbFields
        End Function

        Dim m_DbFields As Utilities.DBFieldCollection

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID alone is unique, so duplicate values are allowed in the other columns. The
            ' table named by TableName must already be in dsNew.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade is passed as both the delete rule and the update rule, as in the button
            ' association.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ''' <summary>
        ''' The three GUID columns get non-unique indexes because many rows can share each value;
        ''' CALTETIXAddressID is not indexed.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardDirectoryGUID))
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIXAddressGUID))
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
        End Sub

        ''' <summary>
        ''' The names must equal the column names passed in GetFields, because Fn and DBFieldItem
        ''' resolve columns through ToString.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardDirectoryGUID
            CALTETIXAddressGUID
            CALTETIXAddressID
            SwitchGUID
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                ' Example: Fn(Fields.CALTETIXAddressID, True) returns TableName &
                ' ".CALTETIXAddressID", while the default form returns just "CALTETIXAddressID".
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Links a standard directory record to an CALTETIX Station record.  If any GUID value is null, it always means that the related record was deleted."
            End Get
        End Property


        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
