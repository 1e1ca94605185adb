' Describes the table of Avaya SIP users to the schema framework: its columns, a unique constraint
' on GUID and a foreign key on SwitchGUID. It also offers Shared helpers that let other schema
' classes point at this table: GUIDRelationship for field definitions and RelateToGUID for DataSet
' foreign keys. AvayaRegistration uses both for its AvayaUserGuid column. Column names come from
' the Fields enum through Fn, and DBFields builds the field collection once and caches it in a
' Shared field. GetChanges records the dropped columns and the rename of Handle to SIP_Handle.
Imports System.Data
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Utility

Namespace Schema
#Region "AvayaSipUser"
    Public Class AvayaSipUser
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Unlike AvayaRegistration, the sync fields here are the user's name fields rather than
        ''' key columns. Each call builds a new metadata object.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim _Meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            _Meta.ActionClass.Add("SetManagement")
            _Meta.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Login_Name))
            _Meta.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Last_Name))
            _Meta.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.First_Name))

            Return _Meta
        End Function

        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            Dim m_DbFields As New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SIP_Handle.ToString, False, GetType(System.String), 40, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count, _
             "The User handle of the SIP user."))
            ' Login_Name and SwitchGUID pass True as the third argument, as GUID does; the other
            ' columns pass False.
            m_DbFields.Add(New DBField(TableName, Fields.Login_Name.ToString, True, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count, _
             "The user Login Name"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count, _
             "The user Last Name"))
            m_DbFields.Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count, _
             "The user First Name"))
            m_DbFields.Add(New DBField(TableName, Fields.AvayaUserId.ToString, False, GetType(System.Int32), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count, _
             "The ID of the user in the avaya database"))
            ' SwitchGUID carries Switch.GUIDRelationship. Its DataSet foreign key is added
            ' separately, in CreateForeignKeyConstraints, through Switch.RelateToGroupGUID.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Unique, Switch.GUIDRelationship, _
             Nothing, DBField.SqlAggregateType.Count, "The GUID to the Avaya Switch."))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Built on the first read and then shared by all instances through the Shared m_DbFields.
        ''' </summary>
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Private Shared m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Member names are also the column names. Switch__Name has no column in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID

            Switch__Name ' change this name at your peril

            SwitchGUID

            SIP_Handle

            Login_Name
            Last_Name
            First_Name
            AvayaUserId
        End Enum
        ''' <summary>
        ''' The table must already be in dsNew under TableName, since it is looked up by that name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the Field name
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If IncludeTableInName Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                Return "Avaya users in Session Manager"
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Adds a foreign key between p_GUIDFieldToRelate in p_TableToRelate and this table's GUID
        ''' column. A temporary AvayaSipUser is created only to read TableName and the GUID field
        ''' name.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim MySchema As New AvayaSipUser
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, MySchema.TableName, p_GUIDFieldToRelate, MySchema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a new dropdown manager from the type DirectoryLine.Publish_Options on each call.
        ''' </summary>
        Public Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
        End Function
        ''' <summary>
        ''' The relationship targets this table's GUID with Login_Name as its field list. Example:
        ''' GUIDRelationship() and GUIDRelationship("") both leave CustomTranslatedFieldName unset,
        ''' because Visual Basic compares Nothing as equal to an empty string.
        ''' GUIDRelationship("Owner") sets it to Owner.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim MySchema As New AvayaSipUser
            Dim MyRelationship As New DBField.SchemaRelationship(MySchema, Fields.GUID.ToString, New String() {Fields.Login_Name.ToString})
            If p_customFieldName <> String.Empty Then MyRelationship.CustomTranslatedFieldName = p_customFieldName
            Return MyRelationship
        End Function

		''' <summary>
		''' Records two deleted columns, Location and Description, and the rename of Handle to
		''' SIP_Handle. The new name is read from the enum, so renaming the SIP_Handle member
		''' changes both the column and the target of this rename record.
		''' </summary>
		Public Function GetChanges() As _
		  System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim l As New List(Of Utility.ChangeSchemaItem)
			l.Add(Utility.ChangeSchemaItem.DeletedField("Location", _
			 New DateTime(2020, 4, 14)))
			l.Add(Utility.ChangeSchemaItem.DeletedField("Description", _
			 New DateTime(2020, 4, 14)))
			l.Add(Utility.ChangeSchemaItem.RenamedField("Handle", _
			Fields.SIP_Handle.ToString, _
			  New DateTime(2021, 12, 8)))
			Return l
		End Function

    End Class
#End Region
End Namespace
