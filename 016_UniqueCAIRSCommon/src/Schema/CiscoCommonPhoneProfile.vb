' Defines the table of common phone profile names kept per switch. The Fields enum supplies the
' column names that GetFields, the constraints and the relationship helpers share. The field list
' is built lazily by DBFields and cached in m_DbFields. Other schema classes link to this table
' through the shared RelateToGUID and GUIDRelationship.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class CiscoCommonPhoneProfile
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        '=================================================================================================
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
            ' Reports one rename, mapping the earlier column "Profile_Name" to the current
            ' Common_Phone_Profile column, together with a fixed date literal.
            Dim ChangeItem As New Utility.ChangeSchemaItem("Profile_Name", CiscoCommonPhoneProfile.Fields.Common_Phone_Profile.ToString, #05/28/2020#)
            ChangeList.Add(ChangeItem)
            Return ChangeList
        End Function
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Returns a fresh metadata object whose ActionClass list holds only "SetManagement".
            Dim MetaProperties As New Meta.DBSchema.MetaSchemaProperties
            MetaProperties.ActionClass.Add("SetManagement")
            Return MetaProperties
        End Function
        '=================================================================================================
        Private Function GetFields() As DBFieldCollection
            ' Builds the three columns and assigns m_DbFields as a side effect. SwitchGUID and
            ' Common_Phone_Profile both default from the parent, and the profile name is a String
            ' with 64 as its size argument.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, CiscoCommonPhoneProfile.Fields.GUID.ToString, True, GetType(Guid)))
            '   Key Fields -
            m_DbFields.Add(New DBField(TableName, CiscoCommonPhoneProfile.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.FromParent _
                                       , p_fieldDescription:="Relates to the switch that this relates to."))

            '   User Entered Fields- 
            m_DbFields.Add(New DBField(TableName, CiscoCommonPhoneProfile.Fields.Common_Phone_Profile.ToString, True, GetType(String), 64, DbFieldDefault.FromParent, , , , _
                                       "Name for Standard Sets"))

            Return m_DbFields
        End Function
        '=================================================================================================
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Add the unique constraints required. This will cause the object to be primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' Common_Phone_Profile is unique only within one SwitchGUID. Two switches may each
            ' hold a profile with the same name, but one switch may not hold it twice.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Common_Phone_Profile)})
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Me_ As New Schema.CiscoCommonPhoneProfile
            ' Unlike the calling search space and hold audio source tables, this version takes no
            ' custom translated name. The relationship always pairs GUID with
            ' Common_Phone_Profile.
            Return New DBField.SchemaRelationship(Me_, Fields.GUID.ToString, Fields.Common_Phone_Profile.ToString)
        End Function
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim me_ As New Schema.CiscoCommonPhoneProfile
            ' Creates a foreign key from the caller's GUID column in p_TableToRelate to this
            ' table's GUID, using whatever delete and update rules the caller chose.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, me_.TableName _
                                    , p_GUIDFieldToRelate, me_.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links SwitchGUID to the switch table, passing Rule.Cascade and then Rule.None.
            Call Switch.RelateToGroupGUID(dsNew, TableName _
                                   , Fn(Fields.SwitchGUID), Data.Rule.Cascade _
                                   , Data.Rule.None)
        End Sub
        '=================================================================================================
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Indexing by a Fields value goes through DBFields, so it triggers the lazy build
                ' on first use.
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Description() As String
            Get
                ' This text is the same one that CiscoSoftKeyTemplate returns.
                Return "Common Device Configuration used for the Cisco Sync."
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.GUID, True) gives the table name followed by ".GUID", and
                ' without the flag just "GUID".
                Dim FieldName As String = WhichField.ToString
                If IncludeTableInName = True Then FieldName = Me.TableName & "." & FieldName
                Fn = FieldName
            End Get
        End Property
        '=================================================================================================

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once and reused on later reads; GetFields itself also
                ' stores it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' The single source of the table name for fields, constraints and foreign keys.
                Return TblName
            End Get
        End Property
        '=================================================================================================
        Public Enum Fields
            ''' <summary>
            ''' The ToString form of each member is the actual column name. Renaming
            ''' Common_Phone_Profile would change the column and the GetChanges mapping with it.
            ''' </summary>
            GUID
            SwitchGUID
            Common_Phone_Profile
        End Enum
    End Class
    '=================================================================================================
End Namespace
