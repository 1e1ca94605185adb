' Describes a detail table for service manager log entries. It has the same columns as the service
' exception log plus ServiceManagerLogGUID, which ties each row to a ServiceManagerConfiguration
' row. Column definitions are created on the first DBFields read and cached per instance, and Fn,
' DBFieldItem and SQLJoin resolve columns through that cache by enum name. Schema creation adds a
' unique constraint on GUID, a relation from ServiceManagerLogGUID with Cascade for both rules,
' and non-unique indexes on Date_Time and on ServiceManagerLogGUID.
Namespace Schema
Public Class ServiceManagerLoggingDetail
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New Unique.Meta.DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("SystemSettings")

        Return mp
    End Function


    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewID))
        ' The relationship from ServiceManagerConfiguration.GUIDRelationship is attached to the
        ' column definition itself. This is in addition to the DataSet relation that
        ' CreateForeignKeyConstraints creates for the same column.
        Dim dbfServiceManagerLogConfigGUID As New Unique.Utilities.DBField(TableName, Fields.ServiceManagerLogGUID.ToString, True, GetType(System.Guid), , , ServiceManagerConfiguration.GUIDRelationship(), , , "Link to EmailLogging table")
        m_DbFields.Add(dbfServiceManagerLogConfigGUID)

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Date_Time.ToString, True, GetType(System.DateTime), , , , , , "Provides the Time and Date of the Service Exception Log."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.System.ToString, True, GetType(System.String), 50, , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Action.ToString, True, GetType(System.String), , , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Message.ToString, True, GetType(System.String), , , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Description.ToString, True, GetType(System.String), , , , , , ""))

        ' FullException is the only column passed False as the third argument; all the others pass
        ' True.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.FullException.ToString, False, GetType(System.String), , , , , , ""))

        Return m_DbFields
    End Function

    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables.Item(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so the changes either rule covers on the parent configuration
        ' row carry through to these detail rows. This is unlike the single Cascade used for the
        ' lock table's security monitor link.
        ServiceManagerConfiguration.RelateToGUID(dsNew, TableName, Fn(Fields.ServiceManagerLogGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), New String() {Fn(Fields.Date_Time)})
        ' Each index covers one column. The link column is indexed separately from Date_Time
        ' rather than combined with it.
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), New String() {Fn(Fields.ServiceManagerLogGUID)})
    End Sub


#Region " Common for ANY DBSchemaDatabaseSchema "

#Region " Fields "
    ''' <summary>
    ''' The order here is the order in which GetFields adds columns. Lookups do not depend on it,
    ''' because DBFieldItem finds columns by name only.
    ''' </summary>
    Public Enum Fields
        GUID
        ServiceManagerLogGUID
        Date_Time
        System
        Action
        Message
        Description
        FullException
    End Enum


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For column P of table T, Fn with IncludeTableInName True returns T.P. With the default
    ''' False, it returns P alone.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim strFn As String = Fn(WhichField, True)
        Return strFn & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property

#End Region

End Class
End Namespace
