' Describes an association table that ties a standard button to a station address association
' record within one switch. The button and address links are declared only as custom relationships
' in the meta properties. CreateForeignKeyConstraints adds a real relation only for SwitchGUID,
' and all three GUID columns get non-unique indexes. DBFields builds the column list lazily on
' first read, and Fn and DBFieldItem map Fields members to columns by name.
Imports Unique.DTO.Table.StandardSetDevice

Namespace Schema

    Partial Public Class StandardButtonCALTETIXStationAddressAssoc
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns all meta properties associated with this table.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

            Dim mMetaProperties As New Meta.DBSchema.MetaSchemaProperties
            ' ChildIncluded is set for switch sync, and four literal action class names are
            ' registered instead of TblName.
            mMetaProperties.SwitchSyncProps.ChildIncluded = True
            mMetaProperties.ActionClass.Add("StandardSetDevice")
            mMetaProperties.ActionClass.Add("StandardButton")
            mMetaProperties.ActionClass.Add("CALTETIXStation")
            mMetaProperties.ActionClass.Add("CALTETIXStationAddress")

            ' Declares the link from StandardButtonGUID to StandardButton.GUID in metadata only;
            ' CreateForeignKeyConstraints adds no matching constraint.
            mMetaProperties.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.StandardButtonGUID), "StandardButton", StandardButton.Fields.GUID.ToString))
            ' This link targets the GUID of the CALTETIXStationAddressAssoc table, not an
            ' CALTETIXStationAddress table. Like the button link, it is metadata only, because
            ' CreateForeignKeyConstraints adds just the switch key.
            mMetaProperties.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.CALTETIXStationAddressGUID), "CALTETIXStationAddressAssoc", CALTETIXStationAddressAssoc.Fields.GUID.ToString))
            Return mMetaProperties

        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Every column is named after a Fields member. GUID gets a generated default, and the
        ''' three link columns get no default value.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CreateGuid))
                .Add(New Utilities.DBField(TableName, Fields.StandardButtonGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "Related standard button record, if the record exists."))
                .Add(New Utilities.DBField(TableName, Fields.CALTETIXStationAddressGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "Related CALTETIX Station Address Assoc directory record, if the record exists."))
                .Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing, , , Utilities.DBField.SqlAggregateType.Sum, "Reference to the switch related to the CALTETIX record."))
            End With
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Cache for DBFields; it stays Nothing until the first read.
        ''' </summary>
        Dim m_DbFields As Utilities.DBFieldCollection

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so several rows may point at the same button, address or
            ' switch. The table named by TableName must already be in dsNew.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade is passed as both the delete rule and the update rule for the switch link.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The indexes are non-unique because the same button, address or switch GUID can
            ' appear on many rows.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardButtonGUID))
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIXStationAddressGUID))
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
        End Sub

        Public Enum Fields
            GUID
            StandardButtonGUID
            CALTETIXStationAddressGUID
            SwitchGUID
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' The lookup goes by name, so Fields.SwitchGUID reads DBFields("SwitchGUID").
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Fn(Fields.SwitchGUID) returns "SwitchGUID"; with IncludeTableInName set to True
                ' it returns TableName & ".SwitchGUID".
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Links a standard button record to an CALTETIX Station Address record.  If any GUID value is null, it always means that the related record was deleted."
            End Get
        End Property


        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
