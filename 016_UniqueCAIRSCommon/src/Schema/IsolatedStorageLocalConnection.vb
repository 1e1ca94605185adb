' Describes a connection table for the shared data-definition interface and exposes its columns by
' enum. DataFields builds the column collection on first use and caches it in m_DbFields. The
' indexer, Fn and SQLJoin all read through DataFields, so every name they produce is the field's
' PermName rather than the raw enum text.
Namespace Schema
Public Class IsolatedStorageLocalConnection
    Implements Utilities.IClsDataDefinition

    Public Enum Fields
        GUID
        ConnectionName
        RecordOrder
        Server
        [Schema]
        User
        Password
        Provider
        ConnectionString
    End Enum

    ''' <summary>
    ''' Builds a new properties object on every call, tagged with the single action class
    ''' "Maintenance".
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim RetVal As New Meta.DBSchema.MetaSchemaProperties
        RetVal.ActionClass.Add("Maintenance")

        Return RetVal
    End Function

    Private m_DbFields As Utilities.DBFieldCollection
    Public Const TblName As String = "IsolatedStorageLocalConnection"
    Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Adds five columns, in the order GUID, ConnectionName, RecordOrder, Server and
    ''' ConnectionString. It assigns m_DbFields itself, and DataFields then assigns the same
    ''' collection again, so a second call would replace the cached collection.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.GUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NewGuid))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.ConnectionName.ToString, True, GetType(String), 100))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.RecordOrder.ToString, True, GetType(Integer)))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Server.ToString, True, GetType(String), 300))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.ConnectionString.ToString, True, GetType(String)))

        Return m_DbFields
    End Function

    Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Lazy build: only the first read calls GetFields, and later reads return the cached
            ' collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DataFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' With IncludeTableInName True, Server yields "IsolatedStorageLocalConnection." followed by
    ''' that field's PermName, which is the form SQLJoin puts on the left side.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then RetVal = Me.TableOrViewName & "." & RetVal
            Return RetVal
        End Get
    End Property
    ''' <summary>
    ''' Returns the string for joining two tables for the action field on the left and the specified field on the right.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Produces "IsolatedStorageLocalConnection.Field<Operator>Value", with Value inserted unchanged.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function
End Class
End Namespace
