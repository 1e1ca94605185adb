' Defines a schema table that maps switch set types or user agents, keyed by a GUID, to a generic
' set type. The field definitions are built once and cached. The schema builder then applies
' unique constraints, a foreign key to the set type table and non-unique indexes to a DataSet,
' each in its own call. Every column name is the name of a Fields enum member, whether it is
' written directly or taken from Fn. The shared RelateToGUID and GUIDRelationship let other tables
' point at this one through its GUID column.
Imports Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
Imports Unique.Utilities


Namespace Schema
Partial Public Class CALTETIXSetTypeOrUserAgent
 Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Only action class names are set here; unlike the association tables, no switch-sync
    ''' properties are changed.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oretval As New Meta.DBSchema.MetaSchemaProperties
        With oretval
            .ActionClass.Add("CALTETIXSetType")
            .ActionClass.Add("CALTETIXDevice")
            .ActionClass.Add("CALTETIXStation")
        End With
        Return oretval
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a new field list, stores it in m_DbFields and also returns it. DBFields calls this
    ''' only while m_DbFields is Nothing, so calling it again would replace the cached collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection
        'This shouldn't iterate automatically; it is the primary key that is used to look up configuration request details
        'and so must not iterate or be reassigned to a different User record!
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.AUTOINCREMENT))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Set_Type_or_User_Agent_ID.ToString, True, GetType(String), 255, DbFieldDefault.BLANK, , , , "The name of the set type or other user agent type as it appears in the CALTETIX.  THIS MUST EXACTLY MATCH THE ID OF THE UserAgentID IN THE CALTETIX!!!"))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Set_Type_or_User_Agent_Description.ToString, True, GetType(String), 255, DbFieldDefault.BLANK, , , , "A description of the set type or other user agent type."))
        ' The endpoint and device types are stored as Integer but edited through dropdowns over
        ' the UserAgentTypes and DeviceType enums, so the stored values are those enums'
        ' underlying numbers.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_End_Point_Type.ToString, True, GetType(Integer), , DbFieldDefault.BLANK, , , , "The type of endpoint, as defined in the CALTETIX switch.", , New DBField.EnumDropdownManagerClass(Of UserAgentTypes)))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_or_Board_Type.ToString, True, GetType(Integer), , DbFieldDefault.BLANK, , , , "The device or board type, as defined in the CALTETIX switch.", , New DBField.EnumDropdownManagerClass(Of DeviceType)))
        ' SetTypeGUID is the only field here with a relationship, to SetType shown by its
        ' Set_Type_Name column. It is also the only field whose third argument is False.
        m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.BLANK, SetType.GUIDRelationship("Set_Type_Name"), , , "Reference to the generic Set Type in cairs.net."))
        m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), , DbFieldDefault.BITFALSE, , , , "Indicates whether or not this set type is disabled."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Builds the field collection on the first read and returns that same instance on every later
    ''' read.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Besides the GUID key, the switch-side ID gets its own unique constraint, so no two rows in
    ''' the DataSet can hold the same user agent ID.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIX_Set_Type_or_User_Agent_ID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None is passed for both rules, asking for no action on these rows when a set type
        ' row changes or is deleted.
        SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only the description and SetTypeGUID get plain indexes; the ID column has the unique
        ' constraint above instead.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIX_Set_Type_or_User_Agent_Description))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetTypeGUID))

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CALTETIXSetTypeOrUserAgent.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property


    ''' <summary>
    ''' Returns the enum member's name: Fn(Fields.GUID) gives "GUID", and with IncludeTableInName
    ''' set to True it gives the table name, a dot, then "GUID".
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As CALTETIXSetTypeOrUserAgent.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If (IncludeTableInName = True) Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "An CALTETIX set type or other user agent, which can be related to a generic cairs.net set type."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lets another table add a foreign key from one of its GUID columns to this table's GUID, with
    ''' the caller choosing the delete and update rules. A throwaway instance supplies this table's
    ''' name and column name.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim nSetType As New CALTETIXSetTypeOrUserAgent
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, nSetType.TableName, p_GUIDFieldToRelate, nSetType.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim nSetType As New CALTETIXSetTypeOrUserAgent
        ' Related rows display the description first and then the CALTETIX ID.
        Return New DBField.SchemaRelationship(nSetType, Fields.GUID.ToString, New String() {Fields.CALTETIX_Set_Type_or_User_Agent_Description.ToString, Fields.CALTETIX_Set_Type_or_User_Agent_ID.ToString})
    End Function

End Class
End Namespace
