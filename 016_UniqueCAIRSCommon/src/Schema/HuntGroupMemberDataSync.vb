' Defines the columns of a staging table that holds hunt group member records during a switch
' sync. The table has a few common sync columns, then two columns for every field of
' SwitchHuntGroupMember: one plain and one ending in "_CAIRS". The field list is built on first
' read of DBFields and cached in m_DbFields. The constraint and index methods find their table in
' the given DataSet by TableName, so that table must already be in it.
Imports Unique.Utilities
Imports Unique.Utilities.Schema

Namespace Schema


    Partial Public Class HuntGroupMemberDataSync
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The record key; new rows get a fresh Guid by default.
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(System.Guid),, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(System.Guid)))
            ' Starts at zero by default, and its dropdown lists the values of the processing-state
            ' enum.
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(System.Byte),, DbFieldDefault.Zero, Nothing,, DBField.SqlAggregateType.None,,, New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
            ' Unlike Processing_State, this has no default, so it must be set when a row is made.
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(System.Byte),,, Nothing,, DBField.SqlAggregateType.None,,, New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(System.String)))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.ConfiguredSetGUID.ToString, False, GetType(System.Guid)))
            ' This instance is used only to read the member table's field definitions.
            Dim newObj As New SwitchHuntGroupMember
            For Each fld In newObj.DBFields
                Dim fieldName As String = fld.NameInView
                ' Renamed so it does not clash with this table's own GUID column; a member table
                ' named "X" gives the column "XGUID".
                If fieldName = "GUID" Then fieldName = newObj.TableName & "GUID"
                m_DbFields.Add(New DBField(TableName, fieldName, False, fld.DataType, fld.MaxLength,, fld.Relationship,, DBField.SqlAggregateType.None, fld.FieldDescription,, fld.DropdownManager, fld.CustomDropDown, fld.SchemaRelateFilter))

                ' The twin copies type, length, relationship, description and dropdowns, so both
                ' columns of a pair show and check values the same way.
                m_DbFields.Add(New DBField(TableName, fieldName & "_CAIRS", False, fld.DataType, fld.MaxLength,, fld.Relationship,, DBField.SqlAggregateType.None, fld.FieldDescription,, fld.DropdownManager, fld.CustomDropDown, fld.SchemaRelateFilter))
                ' Must run after both columns of the pair are added, because it looks them up by
                ' name to point Member at directory lines instead.
                If fieldName = newObj.Fn(SwitchHuntGroupMember.Fields.Member) Then
                    m_DbFields(fieldName).Relationship = View.DirectoryLineNumber.GUIDRelationship
                    m_DbFields(fieldName & "_CAIRS").Relationship = View.DirectoryLineNumber.GUIDRelationship
                End If
            Next
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Only the first read builds the list; later reads return the cached collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {SwitchSyncCommonFields.GUID.ToString})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index, so rows of one sync project can be found without a table scan.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
        End Sub
        ''' <summary>
        ''' Only the common sync columns can be reached here, because the enum does not name the
        ''' copied member columns.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = DBFieldItem(WhichField).PermName
                ' Gives "<table>.<perm name>" for SQL that joins several tables.
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
            ' SQLJoin(Status, "=", "'x'") gives "<table>.<perm name of Status>='x'"; the value is
            ' not quoted or escaped.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Kept out of user-facing lists.
                Return False
            End Get
        End Property

    End Class

End Namespace
