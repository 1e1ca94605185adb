' Defines the CiscoOwnerUserId table for the schema framework, with a GUID key, the owning
' SwitchGUID, an Owner_User_Id string and three further string columns. The extra columns pass
' False where the first three pass True. DBFields builds the list on first read, and constraints
' and the switch link are applied to a DataSet that already holds the TblName table. The shared
' GUIDRelationship can carry a custom translated field name, and RelateToGUID adds a foreign key
' from another table to this one's GUID.
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Store a user ownerUserID list for use in the Cisco SyncWrapper
    ''' </summary>
    Public Class CiscoOwnerUserId

        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        ''' <summary>
        ''' The enum order differs from the Add order in GetFields. That does not matter, because
        ''' every lookup is by member name.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Owner_User_Id
            FirstName
            LastName
            CucmGuidString
        End Enum


        ''' <summary>Changes Prior to description.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim col As New List(Of Utility.ChangeSchemaItem)
            ' Two entries: "User_Id" against Owner_User_Id and "CucmGuid" against CucmGuidString,
            ' each with its own date.
            col.Add(New Utility.ChangeSchemaItem("User_Id", Fields.Owner_User_Id.ToString, #5/28/2020#))
            col.Add(New Utility.ChangeSchemaItem("CucmGuid", Fields.CucmGuidString.ToString, #9/24/2020#))
            Return col
        End Function

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim col As New Unique.Meta.DBSchema.MetaSchemaProperties
            col.ActionClass.Add("SetManagement")
            Return col

        End Function

        Private Function GetFields() As DBFieldCollection

            ' Assigned here as well as returned, so DBFields stores the same collection it
            ' receives.
            m_DbFields = New DBFieldCollection

            ' Set Table Relationship
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Hidden, , , , "Relates to the switch that this relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Owner_User_Id.ToString, True, GetType(String), 64, DbFieldDefault.Hidden, , , , "Name for Standard Sets"))
            ' Passes False where the first three columns pass True, and 50 rather than 64 after
            ' its type.
            m_DbFields.Add(New DBField(TableName, Fields.CucmGuidString.ToString, False, GetType(String), 50, DbFieldDefault.Hidden, , , , "Switch ID for user, this MUST be string because these GUIDs can be formatted differently than SQL Servers allowed format."))
            ' FirstName and LastName also pass False, so only GUID, SwitchGUID and Owner_User_Id
            ' carry True.
            m_DbFields.Add(New DBField(TableName, Fields.FirstName.ToString, False, GetType(String), 64, DbFieldDefault.Hidden, , , , "First Name for Standard Sets"))
            m_DbFields.Add(New DBField(TableName, Fields.LastName.ToString, False, GetType(String), 64, DbFieldDefault.Hidden, , , , "Last Name for Standard Sets"))


            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Only Owner_User_Id joins SwitchGUID in the composite unique constraint; the name
            ' columns and CucmGuidString may repeat within a switch.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Owner_User_Id))

        End Sub

        ''' <summary>
        ''' Default Inverse Relationship for GUID Reference from SwitchGUID 
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim CiscoOwnerUserId As New CiscoOwnerUserId
            Dim SchemaItem As New DBField.SchemaRelationship(CiscoOwnerUserId, Fields.GUID.ToString, Fields.Owner_User_Id.ToString)
            ' VB string comparison treats Nothing as equal to String.Empty. Both the default
            ' Nothing and "" therefore leave CustomTranslatedFieldName untouched, and only a
            ' non-empty name such as "Owner" is set.
            If p_customFieldName <> String.Empty Then
                SchemaItem.CustomTranslatedFieldName = p_customFieldName
            End If
            Return SchemaItem
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim CiscoOwnerUserId As New CiscoOwnerUserId

            ' Foreign key from the caller's column to this table's GUID. Only TableName and Fn are
            ' read, so no field list is built.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CiscoOwnerUserId.TableName, p_GUIDFieldToRelate, CiscoOwnerUserId.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Rule.Cascade then Rule.None go to Switch.RelateToGroupGUID for SwitchGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relationship with Switch
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks up by name, so Fields.CucmGuidString finds its column even though it was added
        ''' fourth rather than sixth.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Description() As String
            Get
                Return "Owner User ID used for the Cisco Sync."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.CucmGuidString, True) gives "CiscoOwnerUserId.CucmGuidString".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_Str As String

                p_Str = WhichField.ToString
                If IncludeTableInName = True Then
                    p_Str = TableName & "." & p_Str
                End If

                Return p_Str

            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built once per instance on first read.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Const TblName As String = "CiscoOwnerUserId"
    End Class

End Namespace
