' Describes a log table for service exceptions. It has a GUID column with a NewID default, a
' timestamp, a short system name, action, message and description text, and FullException, the
' only column passed False as the third argument. As in the other schema classes, the column list
' is built on the first DBFields read, cached, and looked up by enum name. Schema creation adds a
' unique constraint on GUID and a non-unique index on Date_Time, and no foreign keys.
Namespace Schema
Public Class ServiceExceptionLog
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

        ' Only this column supplies a default, NewID, as the sixth argument; every other column
        ' leaves that argument empty.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.NewID))

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Date_Time.ToString, True, GetType(System.DateTime), , , , , , "Provides the Time and Date of the Service Exception Log."))
        ' System is the only text column given a length, 50. Action, Message, Description and
        ' FullException leave the length argument empty.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.System.ToString, True, GetType(System.String), 50, , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Action.ToString, True, GetType(System.String), , , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Message.ToString, True, GetType(System.String), , , , , , ""))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Description.ToString, True, GetType(System.String), , , , , , ""))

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
        ' dsNew must already contain a DataTable named TableName, because the constraint is added
        ' to that table directly.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables.Item(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Date_Time is the only indexed column; apart from this, only the unique constraint on
        ' GUID applies.
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), New String() {Fn(Fields.Date_Time)})
    End Sub


#Region " Common for ANY DBSchemaDatabaseSchema "

#Region " Fields "
    ''' <summary>
    ''' Enum member names double as column names, because GetFields registers each column under
    ''' Fields.X.ToString. Here System and Description are column names, separate from the System
    ''' namespace and the Description property.
    ''' </summary>
    Public Enum Fields
        GUID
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
