' Describes a table that records which user has reserved which item, with the assignment, the
' source table name, an optional button number and the reservation time. DBFields builds the seven
' column definitions once through GetFields and caches them in m_DbFields; every column after GUID
' carries a descriptive text. Fn reads each column's PermName from its cached DBField rather than
' using the enum name, so any name lookup first forces DBFields to load. CreateTableConstraints
' adds a unique constraint on GUID, and the foreign key and index methods add nothing.
Option Explicit On
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Namespace Schema
Partial Public Class UserReservedItems
    Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Schema Items"
#End Region
#Region "Properties"
    ''' <summary>
    ''' Returns a new metadata object on each call, marked as a system table with "Users" in its
    ''' ActionClass list.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVal As New Meta.DBSchema.MetaSchemaProperties
        retVal.IsSystemTable = True
        retVal.ActionClass.Add("Users")
        Return retVal
    End Function
    Public ReadOnly Property [TableName]() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return UserReservedItems.TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' GUID is the only column built without a descriptive text; the later calls skip the
        ' optional arguments in between to pass one.
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.GUID.ToString, True, GetType(System.Guid), 0))
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.AssignmentGUID.ToString, True, GetType(System.Guid), 0, , , , , "This field is the Assignment GUID this piece of data is associated with"))
        ' Fields.TableName is a column that holds another table's name, distinct from the
        ' Me.TableName property passed as the first argument.
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.TableName.ToString, True, GetType(System.String), 0, , , , , "This field will hold the name of the table this row of data pertains to"))
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.ButtonNumber.ToString, False, GetType(System.Int32), 0, , , , , "This field will hold button number if reserving directory number"))
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.ItemGUID.ToString, True, GetType(System.Guid), 0, , , , , "GUID of the item that is being reserved"))
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.UserGUID.ToString, True, GetType(System.Guid), 0, , , , , "GUID of User"))
        m_DbFields.Add(New DBField(Me.TableName, UserReservedItems.Fields.DateTime.ToString, True, GetType(System.DateTime), 0, , , , , "Date and time the item was reserved"))
        Return m_DbFields
    End Function
    ''' <summary>The collection of database fields that define the structure of this table.</summary>
    Public ReadOnly Property [DBFields]() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' Uses the overload that takes the table and a column array directly, with no
        ' BuildConstraintArgs and no file group.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(UserReservedItems.Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    Default ReadOnly Property [DBFieldItem](ByVal WhichField As UserReservedItems.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ' Code to get fielsd by column name / positoon names
    ''' <summary>Get's the exact field name as stored in the database table.<para>Ex: ObjectName</para></summary>
    ''' <param name="WhichField">Specifies the field you want the name for.</param>
    ''' <param name="IncludeTableInName">Set to TRUE to return the table name in addition to the field.<para>Ex: Object.ObjectName</para></param>
    Public ReadOnly Property Fn(ByVal WhichField As UserReservedItems.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Goes through DBFieldItem, so the first call builds DBFields, and any Fields member
            ' passed here must have been added in GetFields.
            Dim RetVal As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If
            Return RetVal
        End Get
    End Property

    ''' <summary>Used to join a field from the current table with another table in a SQL Statement.</summary>
    Public Function SQLJoin(ByVal WhichField As UserReservedItems.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Adds no spaces, so the operator argument must include them. For example,
        ' SQLJoin(Fields.UserGUID, " = ", "u.GUID") gives the table-prefixed UserGUID name
        ' followed by " = u.GUID".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property [VisibleToUser]() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property [Description]() As String
        Get
            Return "When users select certain items in cairs this table will hold the information which will then be marked as reserved. If other users select the same item this table will be checked and if item is reserved it will not be available for the second user."
        End Get
    End Property


#End Region
End Class
End Namespace
