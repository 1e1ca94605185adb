' Defines the table that records each user's favorite display settings: a UserGUID plus View_Style
' and Arrangement_Method byte values. The Fields enum in this class supplies the names under which
' GetFields adds each field and under which DBFieldItem and Fn later look them up. DBFields caches
' the collection on first use. CreateTableConstraints makes GUID and UserGUID unique in a DataSet
' that already contains this table.
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class UserSettingsFavorites
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "Schema Standard Function"

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim o As New Meta.DBSchema.MetaSchemaProperties
        ' The action class is "SystemSettings" rather than this table's own name.
        o.ActionClass.Add("SystemSettings")
        Return o
    End Function

#End Region

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#Region " Make the Fields "

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Nothing, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, Nothing))
        ' The empty argument slots take the constructor's optional defaults, and only the
        ' description is supplied.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.UserGUID.ToString, False, GetType(System.Guid), , , , , , "Identifies the User."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.View_Style.ToString, True, GetType(Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Arrangement_Method.ToString, True, GetType(Byte)))

        Return m_DbFields
    End Function
#End Region

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read runs GetFields, and later reads reuse the same cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(UserSettingsFavorites.Fields.GUID))
        ' Making UserGUID unique allows at most one favorites row per user in the table.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(UserSettingsFavorites.Fields.UserGUID))
    End Sub
    ''' <summary>
    ''' Left empty: no relation to another table is created here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' provide indexing capability in order to access DBField
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            ' Keys come from the enum member's name, so they match the names used in GetFields.
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            ' With IncludeTableInName True the result is the table name, a dot, then PermName.
            If IncludeTableInName Then FieldName = Me.TableName & "." & FieldName
            Return FieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The operator and value are appended exactly as given, with no spacing or quoting added.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Provides a place for the User to identify favorite settings."
        End Get
    End Property
    ''' <summary>
    ''' Both GetFields and DBFieldItem use each member's ToString as the field key, so renaming a
    ''' member changes the key in both places at once.
    ''' </summary>
    Public Enum Fields
        GUID
        UserGUID
        View_Style
        Arrangement_Method
    End Enum
End Class

End Namespace
