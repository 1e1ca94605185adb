Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Keeps track of maintenance requests from the user.  For example, the user could reset their password, or any system-specific requests that can be done in the specific application.
''' </summary>
Public Class UserMaintenanceRequest
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' The "Users" action class is shared by all three security tables defined alongside this one.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim MProps As New Unique.Meta.DBSchema.MetaSchemaProperties
        MProps.ActionClass.Add("Users")
        Return MProps
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim LstChanges As New List(Of Utility.ChangeSchemaItem)
        ' Records that the column once named UserReferenceGUID is now UserLoginGUID. The new name
        ' comes from the enum, so renaming that enum member also changes the rename target.
        LstChanges.Add(Utility.ChangeSchemaItem.RenamedField("UserReferenceGUID", Fields.UserLoginGUID.ToString, New Date(2012, 11, 17)))
        Return LstChanges
    End Function

#Region "Properties"
    ''' <summary>
    ''' Retrieves the table name for this class
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' GUID is filled with a new value by default. CreateTableConstraints makes it unique, so
        ' it identifies each request.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Get_New_GUID))
        m_DbFields.Add(New DBField(TableName, Fields.UserLoginGUID.ToString, True, GetType(System.Guid), , , , , , "The related user login that requested the specific task."))
        m_DbFields.Add(New DBField(TableName, Fields.RequestDateTime.ToString, True, GetType(System.DateTime), , , , , , "The date and time the maintenance operation was requested."))
        ' EmailSentDateTime and CompletedDateTime leave the third argument unset, unlike the other
        ' fields, because they are filled in only later.
        m_DbFields.Add(New DBField(TableName, Fields.EmailSentDateTime.ToString, False, GetType(System.DateTime), , , , , , "If an email is needed, then this is the date and time the email was sent."))
        m_DbFields.Add(New DBField(TableName, Fields.CompletedDateTime.ToString, False, GetType(System.DateTime), , , , , , "The date and time that the operation was successfully completed."))
        m_DbFields.Add(New DBField(TableName, Fields.MaintenanceOperationID.ToString, True, GetType(System.Int32), , , , , , "A number that identifies the maintenance operation requested."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a list of DBFields for this specific table
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The field list is built once and then reused. GetFields also assigns m_DbFields
            ' itself.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Create Table/Fields"

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so requests follow their user login rather than blocking its
        ' change or removal.
        UserLogin.RelateToGUID(dsNew, TableName, Fn(Fields.UserLoginGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique because one user login can make many requests.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.UserLoginGUID))
    End Sub
#End Region

#Region "Field"
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Fields are looked up by enum member name, so the enum and the list built in
            ' GetFields must keep the same names.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives TableName
            ' followed by ".GUID".
            Fn = WhichField.ToString
            If IncludeTableInName Then Return String.Concat(TableName, ".", Fn)
        End Get
    End Property
#End Region

#Region "Description"
    ReadOnly Property Description() As String
        Get
            Return "Keeps track of maintenance requests from the user.  For example, the user could reset their password, or any system-specific requests that can be done in the specific application."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' This is the only one of the three security tables shown to users.
            Return True
        End Get
    End Property
#End Region

#Region "Fields"
    ''' <summary>
    ''' Contains fields used in this table
    ''' </summary>
    Enum Fields
        GUID
        ''' <summary>
        ''' The related user login that requested the specific task.
        ''' </summary>
        UserLoginGUID
        ''' <summary>
        ''' The date and time the maintenance operation was requested.
        ''' </summary>
        RequestDateTime
        ''' <summary>
        ''' If an email is needed, then this is the date and time the email was sent.
        ''' </summary>
        EmailSentDateTime
        ''' <summary>
        ''' The date and time that the operation was successfully completed.
        ''' </summary>
        CompletedDateTime
        ''' <summary>
        ''' A number that identifies the maintenance operation requested.
        ''' </summary>
        MaintenanceOperationID
    End Enum
#End Region

End Class

End Namespace
