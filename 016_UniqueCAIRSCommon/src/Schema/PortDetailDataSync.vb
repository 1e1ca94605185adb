' Defines the switch sync comparison table: five sync bookkeeping columns, followed by a pair of
' columns for each PortDetail field. In each pair, one column holds the field's value and one is
' suffixed _CAIRS, and the two sit side by side. GetFields reads PortDetail's cached field list
' through a new PortDetail instance, so the pairs follow PortDetail's column order and take on its
' types, lengths, relationships, descriptions and dropdowns. DBFieldItem, Fn and SQLJoin reach
' only the columns named by SwitchSyncCommonFields; the paired columns must be looked up by name
' through DBFields.
Imports Unique.Utilities
Imports u = Unique.Utilities

Namespace Schema
Partial Public Class PortDetailDataSync
    Implements IClsDatabaseSchema
    Implements u.IClsDataDefinition

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim answer As New Unique.Meta.DBSchema.MetaSchemaProperties
        answer.ActionClass.Add("Switch")
        Return answer
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.UniqueIdentify))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.DefaultField))
        ' Processing_State and Record_State are Byte columns with dropdowns over the
        ' SwitchSyncProject processing and record state enums; only Processing_State allows nulls.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(System.Byte), 0, DbFieldDefault.AllowNull, , , , , , New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(System.Byte), 0, DbFieldDefault.DefaultField, , , , , , New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(System.String), 0, DbFieldDefault.DefaultField))

        ' add in the port detail database fields, but call them by the name in the View so the CAIRS values are right next to the Port Detail values
        Dim l_PortDetail As New PortDetail
        ' With the 33 fields PortDetail defines, this adds 66 columns after the five above, 71 in
        ' all.
        For Each field In l_PortDetail.DBFields
            Dim l_FieldName = field.NameInView
            ' PortDetail's own GUID column would clash with this table's GUID. Its pair is
            ' therefore named after PortDetail's table name followed by GUID, plus the same name
            ' with _CAIRS.
            If l_FieldName = "GUID" Then
                l_FieldName = l_PortDetail.TableName & "GUID"
            End If
            ' Both columns of a pair pass False as the third argument and DefaultField as the
            ' default, whatever PortDetail set for them, and both share the same DropdownManager
            ' object.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, l_FieldName, False, field.DataType, field.MaxLength, Utilities.DbFieldDefault.DefaultField, field.Relationship, , , field.FieldDescription, , field.DropdownManager, field.CustomDropDown, field.SchemaRelateFilter))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, l_FieldName & "_CAIRS", False, field.DataType, field.MaxLength, Utilities.DbFieldDefault.DefaultField, field.Relationship, , , field.FieldDescription, , field.DropdownManager, field.CustomDropDown, field.SchemaRelateFilter))
        Next

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Filled by the first read of DBFields.
    ''' </summary>
    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the columns and keeps a clone; later reads return that same
            ' collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields.Clone
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Only the sync row's own GUID is unique, and its name comes straight from the enum rather
    ''' than through Fn.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {SwitchSyncCommonFields.GUID.ToString})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' SyncProjectGUID gets the only index, a non-unique one.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
    End Sub

    ''' <summary>
    ''' Accepts only SwitchSyncCommonFields members. The paired port columns take their names from
    ''' PortDetail, so neither this property nor Fn can reach them.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As Unique.Utilities.DBField
        Get
            Return (DBFields(WhichField.ToString))
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim sRtn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sRtn = TableName & "." & sRtn
            End If
            Return sRtn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Unique.Utilities.ADOMod.SQLJoin(Fn(WhichField, True), [Operator], Value)
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    ''' <summary>
    ''' Hidden from users, unlike PortDetail and PortImport.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
