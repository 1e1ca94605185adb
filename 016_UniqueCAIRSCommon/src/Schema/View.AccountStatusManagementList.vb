' Defines a view listing account status management records together with the change type's name
' and the requesting user's user name, first name and last name. CreateViewSelectQueryText
' left-outer-joins AccountStatusManagement to AccountStatusChangeType and to UserLookup, so a
' status management row appears even when its change type or user has no match, with those columns
' null. GetFields builds each column as a new DBField with explicit table, source column, view
' name and type. The result is kept in a Shared field, so every instance of this class reads one
' collection.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class AccountStatusManagementList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each entry's ToString is the column's name in the view and its lookup key, so renaming
        ''' an entry renames the view column and changes what Fn and ViewFieldItem return.
        ''' </summary>
        Public Enum Fields
            User_Name
            First_Name
            Last_Name
            ''' <summary>
            ''' AccountStatusManagement GUID
            ''' </summary>
            ''' <remarks></remarks>
            GUID
            ''' <summary>
            ''' User GUID
            ''' </summary>
            ''' <remarks></remarks>
            UserGUID
            BillingAccountGUID
            AccountStatusChangeTypeGUID
            [Status]
            Date_Requested
            Account_Status_Change_Type
            [Date_Applied]
            [Note]
        End Enum

        ''' <summary>
        ''' Shared: the first instance to read ViewFields or ViewFieldItem builds the collection,
        ''' and every later instance reuses it, so a change made to one of its fields is seen
        ''' through all instances.
        ''' </summary>
        Private Shared m_DbFields As Unique.Utilities.DBFieldCollection = Nothing

        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountStatusManagementList.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' The order of Add calls below is the order of the columns in this collection: user
        ''' columns first, then the status management columns with the change type name placed
        ''' before Date_Applied.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            Dim t_ASM As New AccountStatusManagement
            Dim t_ASCT As New AccountStatusChangeType
            Dim t_User As New UserLookup
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' User columns come from the left-joined UserLookup, so they are null for a status
            ' management row whose UserGUID matches no user.
            m_DbFields.Add(New Unique.Utilities.DBField(t_User.TableName, t_User.Fn(UserLookup.Fields.User_Name), Fields.User_Name.ToString, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(t_User.TableName, t_User.Fn(UserLookup.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(t_User.TableName, t_User.Fn(UserLookup.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.UserGUID), Fields.UserGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.AccountStatusChangeTypeGUID), Fields.AccountStatusChangeTypeGUID.ToString, GetType(System.Guid)))
            Dim dm1 = New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))
            ' Status is built with the longer DBField constructor: its column name comes from
            ' Fields.Status.ToString rather than t_ASM.Fn, it is typed Byte, carries a
            ' description, and gets a DropdownManagerClass built from the
            ' DTO.Table.BillingAccount.Status type.
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, Fields.Status.ToString, True, GetType([Byte]), 0, DbFieldDefault.UseDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "The account status that will be applied at the effective date.", False, dm1, False))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.Date_Requested), Fields.Date_Requested.ToString, GetType(Date)))
            ' Exposed as Account_Status_Change_Type though the source column is
            ' Status_Change_Type; it is null when AccountStatusChangeTypeGUID matches no change
            ' type.
            m_DbFields.Add(New Utilities.DBField(t_ASCT.TableName, t_ASCT.Fn(AccountStatusChangeType.Fields.Status_Change_Type), Fields.Account_Status_Change_Type.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.Date_Applied), Fields.Date_Applied.ToString, GetType(Date)))
            m_DbFields.Add(New Utilities.DBField(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.Note), Fields.Note.ToString, GetType(String)))
            Return m_DbFields

        End Function

        ''' <summary>
        ''' Returns the sql select query text for creating the view 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim t_ASM As New AccountStatusManagement
                Dim t_ASCT As New AccountStatusChangeType
                Dim t_User As New UserLookup
                Dim strSql As New System.Text.StringBuilder(1500)
                strSql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSql.Append(FROM)
                ' AccountStatusManagement is the left side of both joins, so the number of status
                ' management rows is the baseline; the UserLookup join below is appended to the
                ' same FROM clause, also starting from AccountStatusManagement.
                strSql.Append(ADOMod.SQLLeftOuterJoin(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.AccountStatusChangeTypeGUID), t_ASCT.TableName, t_ASCT.Fn(AccountStatusChangeType.Fields.GUID), True, Nothing))
                strSql.Append(ADOMod.SQLLeftOuterJoin(t_ASM.TableName, t_ASM.Fn(AccountStatusManagement.Fields.UserGUID), t_User.TableName, t_User.Fn(UserLookup.Fields.GUID), False, Nothing))
                Return strSql.ToString
            End Get

        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get

        End Property

        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and the server. 
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichField As AccountStatusManagementList.Fields) As String
            Get
                ' No view-name prefix option exists here: Fn(Fields.Note) gives "Note".
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection on the first read in the process and stores it in the Shared
        ''' m_DbFields; CreateViewSelectQueryText and ViewFieldItem both read it from here.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

    End Class
End Class
End Namespace
