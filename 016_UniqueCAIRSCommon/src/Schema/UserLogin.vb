' Declares the schema of the login table, which links one user reference to one application: its
' columns, its constraints and the columns it has dropped. Column names come from the Fields enum.
' DBFields builds the DBField list once per instance, so Fn, the default DBFieldItem property and
' the constraint methods all resolve to the same names. CreateForeignKeyConstraints ties each
' login to a UserReference row, and RelateToGUID lets other tables point at a login's GUID.
' GetChanges records dropped columns, most of which appear as UserReference fields.
Imports Unique.Utilities

Namespace Schema
Public Class UserLogin
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

#Region "Schema definitions"
    ''' <summary>
    ''' Tags the table with the single action class "Users", the same value UserReference uses.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim l_Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        l_Properties.ActionClass.Add("Users")
        Return l_Properties
    End Function

    ''' <summary>
    ''' Returns only deletions, in two batches that each share one date value. Every name except
    ''' User_Name matches a member of UserReference.Fields, and none of them is in this class's
    ''' Fields enum.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim l_List As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        'Moved to Reference TABLE in 5.33
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("User_Name", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Email_Address", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("First_Name", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Name", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Phone_Number", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Alt_Phone_Number", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Fax_Phone_Number", #10/31/2012#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Comment", #10/31/2012#))

        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Password", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("RandomSaltValue", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Activity_Date", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Login_Date", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Password_Change_Date", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Login_Location", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Creation_Date", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Is_Locked_Out", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Last_Locked_Out_Date", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Failed_Password_Attempt_Count", #1/1/2013#))
        l_List.Add(Utility.ChangeSchemaItem.DeletedField("Failed_Password_Attempt_Window_Start", #1/1/2013#))

        Return l_List
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            ' TblName is not declared in this class, yet every DBField, constraint and
            ' table-qualified Fn result takes its table name from it.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Finds a column by the enum member's text, which matches because GetFields names each DBField
    ''' with the same ToString value. Reading it makes DBFields build the list if needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' On the first read this calls GetFields; later reads return the collection cached in
            ' m_DbFields.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Member names are used verbatim as column names through ToString, so renaming a member
    ''' renames the column everywhere Fn or GetFields uses it.
    ''' </summary>
    Public Enum Fields
        GUID

        ' Unique identifier for the application that this user has 
        ' been given system access to.
        Application_Name

        ' A reference to the user information for this login
        UserReferenceGUID

        Is_Approved
        System_Administrator
        Window_Service_Account
        Is_Disabled


    End Enum

    ''' <summary>
    ''' Returns the bare column name, or with IncludeTableInName the name qualified by TableName;
    ''' for example Fn(Fields.Is_Disabled, True) yields TableName followed by ".Is_Disabled".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strValue As String
            strValue = WhichField.ToString
            If IncludeTableInName = True Then
                strValue = TableName & "." & strValue
            End If
            Return strValue
        End Get
    End Property


    ''' <summary>
    ''' Stores the new collection in m_DbFields itself and also returns it, with exactly one column
    ''' per enum member (seven in all). Calling it again replaces the cached collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, 0))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Application_Name.ToString, True, GetType(String), 255, , , , , "The name of the application.  Examples might include cairs.net or Morale Minder"))
        m_DbFields.Add(New DBField(Me.TableName, Fields.UserReferenceGUID.ToString, True, GetType(Guid), , , , , , "Reference to the User Information for this login."))

        m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Approved.ToString, True, GetType(Boolean), , , , , , "Indicates that a user has been approved.  Approval is either automatic or by an administrator."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.System_Administrator.ToString, True, GetType(Boolean), , , , , , "If True, then the user is a system administrator for the related application."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Window_Service_Account.ToString, True, GetType(Boolean), , , , , , "If True, then the user account is used by a windows service application."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Disabled.ToString, True, GetType(Boolean), , , , , , "The current user is not allowed access to the system if True."))

        Return m_DbFields


    End Function

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links UserReferenceGUID to UserReference's GUID, passing Rule.Cascade for both the
        ' delete and the update rule. UserReference instead passes Rule.None for its own
        ' organization link.
        UserReference.RelateToGUID(dsNew, TableName, Fn(Fields.UserReferenceGUID), Rule.Cascade, Rule.Cascade)
    End Sub


    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' This pair lets one UserReferenceGUID hold at most one login per Application_Name, while
        ' still appearing once for each different application.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.UserReferenceGUID), Fn(Fields.Application_Name)})
    End Sub

    ''' <summary>
    ''' Declares no indexes for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region "Cross table Relationships"
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                           ByVal p_TableToRelate As String, _
                                           ByVal p_GUIDFieldToRelate As String, _
                                           ByVal DeleteRule As System.Data.Rule, _
                                           ByVal UpdateRule As System.Data.Rule)
        ' A throwaway instance supplies this table's name and its GUID column name. The caller's
        ' table and column become the referencing side of the key.
        Dim l_User As New UserLogin
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, l_User.TableName, p_GUIDFieldToRelate, l_User.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

#End Region

    ''' <summary>
    ''' Returns False, whereas UserReference returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return "Provides information regarding Authorized Users and which application that user has access to.  Identifies the Current User and provides contact information."
        End Get
    End Property
End Class
End Namespace
