' Defines the SQL views that feed global search for authorization codes, profiles, users and phone
' book listings, plus search metadata for TCO groups. Each view class builds its column list once
' in GetFields, from a primary table and its lookup tables, and caches it through ViewFields.
' CreateViewSelectQueryText turns that same cached list into a SELECT clause, then appends FROM
' and a left outer join for every lookup table the columns read from. Columns are aliased with the
' names of the class's Fields enum, obtained through Fn. Their prefixes (PrimarySearchField_,
' DateSearchField_, SecondarySearchField_) group the columns by search role, and a constant
' literal column tags every row with its search category.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View

#Region "Global Search"

        Partial Public Class GlobalSearchAuthorizationCode
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds the authorization code view's columns in a fixed order. The table objects are
            ''' created only to read their field definitions, and the same tables must be joined in
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim objAuthorizationCode As New AuthorizationCode
                Dim objBillingAccount As New BillingAccount
                Dim subscriber As New SubscriberMain
                Dim classOfServiceName As New ClassOfServiceName
                Dim classOfRestrictionName As New ClassOfRestrictionName
                Dim itsOrganization As New OrgData
                Dim itsSwitch As New Switch
                Dim itsSwitchClassOfService As New SwitchClassOfService
                Dim itsSwitchClassOfRestriction As New SwitchClassOfRestriction

                Dim fields As New DBFieldCollection
                With fields
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.GUID))
                    ' Wraps the category key in single quotes so it becomes a SQL string literal
                    ' rather than a column reference. Every row gets the same value: a key of abc
                    ' would give the expression 'abc', aliased as SolrCategory.
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Authorization_Code)), Me.Fn(View.GlobalSearchAuthorizationCode.Fields.SolrCategory)))
                    ' The id columns are added without a second argument, so they keep whatever
                    ' name the AuthorizationCode field definition gives them instead of an enum
                    ' alias.
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.SwitchGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.BillingAccountGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.OrganizationGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.SubscriberGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.ClassOfServiceGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.ClassOfRestrictionGUID))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.SwitchCOSGuid))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.SwitchCORGuid))

                    ' The second argument to Add is the alias. Fn returns the bare enum member
                    ' name, so this column appears in the view as
                    ' PrimarySearchField_Authorization_Code.
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Authorization_Code), Fn(View.GlobalSearchAuthorizationCode.Fields.PrimarySearchField_Authorization_Code))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Months_Before_Reuse), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Months_Before_Reuse))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Expiration_Date), Fn(View.GlobalSearchAuthorizationCode.Fields.DateSearchField_Expiration_Date))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_1), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Miscellaneous_1))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_2), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Miscellaneous_2))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_3), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Miscellaneous_3))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_4), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Miscellaneous_4))
                    .Add(objAuthorizationCode.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_5), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Miscellaneous_5))

                    ' These columns come from lookup tables rather than the authorization code
                    ' table. Each table used here needs a matching join in
                    ' CreateViewSelectQueryText, or the SELECT would name a table that is absent
                    ' from FROM.
                    .Add(itsSwitch.DBFieldItem(Switch.Fields.Switch_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Switch_Name))
                    .Add(objBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Account_Number))
                    .Add(itsOrganization.DBFieldItem(OrgData.Fields.Organization_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Organization_Name))
                    .Add(subscriber.DBFieldItem(SubscriberMain.Fields.Last_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Last_Name))
                    .Add(subscriber.DBFieldItem(SubscriberMain.Fields.First_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_First_Name))
                    .Add(classOfServiceName.DBFieldItem(ClassOfServiceName.Fields.Class_Of_Service_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Class_Of_Service_Name))
                    .Add(classOfRestrictionName.DBFieldItem(ClassOfRestrictionName.Fields.Class_Of_Restriction_Name), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Class_Of_Restriction_Name))
                    .Add(itsSwitchClassOfService.DBFieldItem(SwitchClassOfService.Fields.Class_Of_Service), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Class_Of_Service))
                    .Add(itsSwitchClassOfRestriction.DBFieldItem(SwitchClassOfRestriction.Fields.Class_Of_Restriction), Fn(View.GlobalSearchAuthorizationCode.Fields.SecondarySearchField_Class_Of_Restriction))
                End With

                Return fields
            End Function

            ''' <summary>
            ''' Assembles the view's SELECT statement. The table objects here are new instances used
            ''' only for their table names and qualified column names.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim objAuthorizationCode As New AuthorizationCode
                    Dim objBillingAccount As New BillingAccount
                    Dim subscriber As New SubscriberMain
                    Dim classOfServiceName As New ClassOfServiceName
                    Dim classOfRestrictionName As New ClassOfRestrictionName
                    Dim itsOrganization As New OrgData
                    Dim itsSwitch As New Switch
                    Dim itsSwitchClassOfService As New SwitchClassOfService
                    Dim itsSwitchClassOfRestriction As New SwitchClassOfRestriction

                    Dim strSql As New System.Text.StringBuilder(1024)
                    ' Uses ViewFields rather than calling GetFields again, so the SELECT list is
                    ' the cached collection that ViewFieldItem also reads from.
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))

                    ' Do left outer joins for all the tables having a relationship to the primary table
                    strSql.Append(FROM)
                    ' Only this first join after FROM passes True. Every later join is keyed from
                    ' a foreign-key column on the authorization code table to the GUID of the
                    ' related table.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.BillingAccountGUID), _
                            objBillingAccount.TableName, objBillingAccount.Fn(BillingAccount.Fields.GUID), True))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.SubscriberGUID), _
                            subscriber.TableName, subscriber.Fn(SubscriberMain.Fields.GUID)))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.ClassOfServiceGUID), _
                            classOfServiceName.TableName, classOfServiceName.Fn(ClassOfServiceName.Fields.GUID)))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.ClassOfRestrictionGUID), _
                            classOfRestrictionName.TableName, classOfRestrictionName.Fn(ClassOfRestrictionName.Fields.GUID)))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.OrganizationGUID), _
                            itsOrganization.TableName, itsOrganization.Fn(OrgData.Fields.GUID)))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.SwitchGUID), _
                            itsSwitch.TableName, itsSwitch.Fn(Switch.Fields.GUID)))
                    ' The switch-specific class of service is a separate table from
                    ' ClassOfServiceName, joined through SwitchCOSGuid. It supplies
                    ' SecondarySearchField_Class_Of_Service, while the ClassOfServiceGUID join
                    ' supplies the _Name column.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.SwitchCOSGuid), _
                            itsSwitchClassOfService.TableName, itsSwitchClassOfService.Fn(SwitchClassOfService.Fields.GUID)))
                    ' The same pairing as the previous join, for restrictions: SwitchCORGuid
                    ' reaches SwitchClassOfRestriction, independently of the
                    ' ClassOfRestrictionGUID join.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            objAuthorizationCode.TableName, objAuthorizationCode.Fn(AuthorizationCode.Fields.SwitchCORGuid), _
                            itsSwitchClassOfRestriction.TableName, itsSwitchClassOfRestriction.Fn(SwitchClassOfRestriction.Fields.GUID)))

                    Return strSql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Converts an enum member into its column name, for example Fields.GUID gives "GUID",
            ''' or "GlobalSearchAuthorizationCode.GUID" when includeViewName is True. The prefix is
            ''' a literal string and is not read from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.GlobalSearchAuthorizationCode.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GlobalSearchAuthorizationCode." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Per-instance cache of the column list. It stays Nothing until the first ViewFields
            ''' or ViewFieldItem call, and each new instance of the class builds its own.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            ''' <summary>
            ''' This property backs both the DataFields and ViewFields interface members, so both
            ''' return the same cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache through ViewFields if needed, then looks up the collection by the
            ''' enum member's name text, so the result depends on that name matching a key in the
            ''' collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.GlobalSearchAuthorizationCode.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both TableOrViewName and ViewName from the one shared value, so instance and
            ''' interface callers see the same view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names become column aliases through ToString in Fn, so renaming a member
            ''' renames the matching view column and changes ViewFieldItem lookups.
            ''' </summary>
            Public Enum Fields
                GUID

                SolrCategory

                Switch_Guid
                BillingAccount_Guid
                OrganizationGUID
                SubscriberGUID
                ClassOfServiceGUID
                ClassOfRestrictionGUID
                SwitchCosGuid
                SwitchCORGuid

                ' primary search fields
                PrimarySearchField_Authorization_Code

                ' date search fields
                DateSearchField_Expiration_Date

                ' secondary search fields
                SecondarySearchField_Months_Before_Reuse
                SecondarySearchField_Miscellaneous_1
                SecondarySearchField_Miscellaneous_2
                SecondarySearchField_Miscellaneous_3
                SecondarySearchField_Miscellaneous_4
                SecondarySearchField_Miscellaneous_5

                SecondarySearchField_Switch_Name
                SecondarySearchField_Account_Number
                SecondarySearchField_Organization_Name
                SecondarySearchField_Last_Name
                SecondarySearchField_First_Name
                SecondarySearchField_Class_Of_Service_Name
                SecondarySearchField_Class_Of_Restriction_Name
                SecondarySearchField_Class_Of_Service
                SecondarySearchField_Class_Of_Restriction
            End Enum

        End Class

        Partial Public Class GlobalSearchProfile
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call, with one action class,
            ''' "GlobalSearch". Callers that change the result do not affect later calls.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New MetaSchemaProperties
                metaProperties.ActionClass.Add("GlobalSearch")
                Return metaProperties
            End Function

            ''' <summary>
            ''' Every profile column comes from the Profile table alone, which is why the matching
            ''' query needs no joins.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim objProfile As New Profile
                Dim fields As New DBFieldCollection
                With fields
                    .Add(objProfile.DBFieldItem(Profile.Fields.GUID))
                    ' The same quoted-literal category column as in the other views, here set to
                    ' the Profile category key.
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Profile)), Me.Fn(View.GlobalSearchProfile.Fields.SolrCategory)))

                    ' primary search field
                    .Add(objProfile.DBFieldItem(Profile.Fields.Profile_Name), _
                         Fn(View.GlobalSearchProfile.Fields.PrimarySearchField_Profile_Name))

                    ' secondary search fields
                    .Add(objProfile.DBFieldItem(Profile.Fields.Description), _
                         Fn(View.GlobalSearchProfile.Fields.SecondarySearchField_Description))
                End With

                Return fields
            End Function

            ''' <summary>
            ''' Because no column reads a lookup table, FROM is followed only by the profile table
            ''' name.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim objProfile As New Profile

                    Dim strSql As New System.Text.StringBuilder(1024)
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))

                    strSql.Append(FROM)
                    strSql.Append(objProfile.TableName)

                    Return strSql.ToString
                End Get

            End Property

            ''' <summary>
            ''' Same name mapping as the other views' Fn, with "GlobalSearchProfile." as the
            ''' optional prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.GlobalSearchProfile.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GlobalSearchProfile." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily built column cache, filled on first use of ViewFields or ViewFieldItem.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up a cached column by the enum member's name, building the cache first if
            ''' needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.GlobalSearchProfile.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Maps both interface name members onto the shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Only four columns: the id, the category literal, one primary field and one secondary
            ''' field.
            ''' </summary>
            Public Enum Fields
                GUID

                SolrCategory

                ' primary search field
                PrimarySearchField_Profile_Name

                ' secondary search field
                SecondarySearchField_Description

            End Enum
        End Class

        Partial Public Class GlobalSearchUser
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Marks this view with the single "GlobalSearch" action class, using a fresh object
            ''' per call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New MetaSchemaProperties
                metaProperties.ActionClass.Add("GlobalSearch")
                Return metaProperties
            End Function

            ''' <summary>
            ''' Builds the user view's columns. Besides the main user table, it reads a second User
            ''' object for the parent user's column, plus the TCO and resource manager tables joined
            ''' in CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim objUser As New User
                Dim objSecondUser As New User
                Dim tco As New TCOMain
                Dim resMgr As New ResourceManagerMain

                Dim fields As New DBFieldCollection
                With fields
                    ' Adding User.GUID as such since otherwise Solr stored name will be "UserUserGUID" which is incorrect.
                    .Add(objUser.DBFieldItem(User.Fields.GUID), Me.Fn(View.GlobalSearchUser.Fields.GUID))
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.User)), Me.Fn(View.GlobalSearchUser.Fields.SolrCategory)))
                    ' The three reference ids are aliased to enum names identical to the field
                    ' names, so they can be found through ViewFieldItem by those names.
                    .Add(objUser.DBFieldItem(User.Fields.ParentUserGUID), Me.Fn(View.GlobalSearchUser.Fields.ParentUserGUID))
                    .Add(objUser.DBFieldItem(User.Fields.SubscriberManagerGUID), Me.Fn(View.GlobalSearchUser.Fields.SubscriberManagerGUID))
                    .Add(objUser.DBFieldItem(User.Fields.ResourceManagerGUID), Me.Fn(View.GlobalSearchUser.Fields.ResourceManagerGUID))

                    ' primary search field
                    .Add(objUser.DBFieldItem(User.Fields.User_Name), _
                         Fn(View.GlobalSearchUser.Fields.PrimarySearchField_User_Name))

                    ' secondary search fields
                    .Add(objUser.DBFieldItem(User.Fields.First_Name), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_First_Name))
                    .Add(objUser.DBFieldItem(User.Fields.Last_Name), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Last_Name))
                    .Add(objUser.DBFieldItem(User.Fields.Email_Address), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Email_Address))
                    .Add(objUser.DBFieldItem(User.Fields.Phone_Number), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Phone_Number))
                    .Add(objUser.DBFieldItem(User.Fields.Alt_Phone_Number), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Alt_Phone_Number))
                    .Add(objUser.DBFieldItem(User.Fields.Fax_Phone_Number), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Fax_Phone_Number))
                    ' The only date-role column in this view.
                    .Add(objUser.DBFieldItem(User.Fields.Last_Login_Date), _
                         Fn(View.GlobalSearchUser.Fields.DateSearchField_Last_Login_Date))
                    .Add(objUser.DBFieldItem(User.Fields.Last_Login_Location), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Last_Login_Location))
                    .Add(objUser.DBFieldItem(User.Fields.Operator_Number), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Operator_Number))
                    .Add(objUser.DBFieldItem(User.Fields.User_Job_Title), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_User_Job_Title))

                    ' Stores an expression rather than the raw column. It is built from the
                    ' UCENotificationType enum and the table-qualified UCE_Notifications column
                    ' (the True argument asks objUser.Fn for the qualified form).
                    .Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, objUser.Fn(User.Fields.UCE_Notifications, True), GetType(DTO.Table.User.UCENotificationType)), _
                         Me.Fn(View.GlobalSearchUser.Fields.SecondarySearchField_UCE_Notifications)))

                    ' Takes the field at position 2 of a second User object, so this depends on
                    ' the order of User's field list. Its TableName is set to PARENT_USER so it
                    ' reads from the aliased self-join built in CreateViewSelectQueryText.
                    Dim parenTuser As DBField = objSecondUser.DBFields(2)
                    parenTuser.TableName = PARENT_USER
                    .Add(parenTuser, _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Parent_User_Name))
                    ' Reached through the SubscriberManagerGUID join to TCOMain.
                    .Add(tco.DBFieldItem(TCOMain.Fields.Telephone_Control_Officer_Group), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Telephone_Control_Officer_Group))
                    .Add(resMgr.DBFieldItem(ResourceManagerMain.Fields.Resource_Manager), _
                         Fn(View.GlobalSearchUser.Fields.SecondarySearchField_Resource_Manager))
                End With

                Return fields
            End Function

            ''' <summary>
            ''' Joins the user table to itself for the parent user and to the TCO and resource
            ''' manager tables, matching the three lookup sources used in GetFields.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim objUser As New User
                    Dim tco As New TCOMain
                    Dim resMgr As New ResourceManagerMain
                    Dim strSql As New System.Text.StringBuilder(1024)
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))
                    strSql.Append(FROM)
                    ' Both sides of this join are the user table: ParentUserGUID is matched to
                    ' GUID, and the last argument names the second copy PARENT_USER. That alias
                    ' must stay equal to the TableName set on the parent user field in GetFields.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                        objUser.TableName, objUser.Fn(User.Fields.ParentUserGUID), _
                        objUser.TableName, objUser.Fn(User.Fields.GUID), True, PARENT_USER))
                    ' Matches SubscriberManagerGUID on the user table to the TCOMain GUID,
                    ' supplying the Telephone_Control_Officer_Group column.
                    strSql.Append( _
                        SQLLeftOuterJoin(objUser.TableName, objUser.Fn(User.Fields.SubscriberManagerGUID), _
                            tco.TableName, tco.Fn(TCOMain.Fields.GUID)))

                    ' Matches ResourceManagerGUID on the user table to the ResourceManagerMain
                    ' GUID, supplying the Resource_Manager column.
                    strSql.Append( _
                        SQLLeftOuterJoin(objUser.TableName, objUser.Fn(User.Fields.ResourceManagerGUID), _
                            resMgr.TableName, resMgr.Fn(ResourceManagerMain.Fields.GUID)))

                    Return strSql.ToString
                End Get

            End Property

            ''' <summary>
            ''' Returns the enum member name, optionally prefixed with "GlobalSearchUser.".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.GlobalSearchUser.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GlobalSearchUser." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Cache for the user view columns, built once per instance by ViewFields.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Indexes the cached columns by enum member name. This works for GUID because
            ''' GetFields aliased it explicitly with that name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.GlobalSearchUser.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface name members return the shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Order here groups the columns by role: ids and category first, then the primary,
            ''' date and secondary search fields.
            ''' </summary>
            Public Enum Fields
                GUID
                SolrCategory
                ParentUserGUID
                SubscriberManagerGUID
                ResourceManagerGUID

                ' primary search field
                PrimarySearchField_User_Name

                ' date search fields
                DateSearchField_Last_Login_Date

                ' secondary search fields
                SecondarySearchField_First_Name
                SecondarySearchField_Last_Name
                SecondarySearchField_Email_Address
                SecondarySearchField_Phone_Number
                SecondarySearchField_Alt_Phone_Number
                SecondarySearchField_Fax_Phone_Number
                SecondarySearchField_Last_Login_Location
                SecondarySearchField_Operator_Number
                SecondarySearchField_User_Job_Title

                SecondarySearchField_Parent_User_Name
                SecondarySearchField_Telephone_Control_Officer_Group
                SecondarySearchField_Resource_Manager

                ''' <summary>
                ''' Holds the expression column built from the notification enum, not the raw stored
                ''' value.
                ''' </summary>
                SecondarySearchField_UCE_Notifications

            End Enum
        End Class

        Partial Public Class GlobalSearchPhoneBook
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Marks the phone book view with the single "GlobalSearch" action class.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New MetaSchemaProperties
                metaProperties.ActionClass.Add("GlobalSearch")
                Return metaProperties
            End Function

            ''' <summary>
            ''' Builds the phone book columns from the listing table and four lookup tables, which
            ''' must match the four joins in CreateViewSelectQueryText.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim phoneBook As New PhoneBookListing
                Dim phoneBookSection As New PhoneBookSection
                Dim itsorganization As New OrgData
                Dim itsBuilding As New Building
                Dim itsSite As New Site

                Dim fields As New DBFieldCollection
                With fields
                    ' The GUID is aliased explicitly here, so the view column is named GUID
                    ' regardless of the listing table's own field name.
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.GUID), Fn(View.GlobalSearchPhoneBook.Fields.GUID))
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Phone_Book)), Me.Fn(View.GlobalSearchPhoneBook.Fields.SolrCategory)))

                    ' The foreign-key columns are added without an alias and keep the listing
                    ' table's field names.
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.SiteGUID))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.PhoneBookSectionGUID))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.OrganizationGUID))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.BuildingGUID))

                    ' primary search field
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Telephone_Number), _
                         Fn(View.GlobalSearchPhoneBook.Fields.PrimarySearchField_Telephone_Number))

                    ' secondary search fields
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Job_Title), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Job_Title))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Personnel), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Personnel))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Office_Symbol), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Office_Symbol))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Room), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Room))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Keyword), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Keyword))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Civilian_Telephone_Number), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Civilian_Telephone_Number))
                    .Add(phoneBook.DBFieldItem(PhoneBookListing.Fields.Contact_Phone_Number), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Contact_Phone_Number))

                    ' Lookup columns: section name, organization name, building name and site each
                    ' depend on their own join to the listing table's foreign keys.
                    .Add(phoneBookSection.DBFieldItem(PhoneBookSection.Fields.Phone_Book_Section_Name), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Section_Name))
                    .Add(itsorganization.DBFieldItem(OrgData.Fields.Organization_Name), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Organization_Name))
                    .Add(itsBuilding.DBFieldItem(Building.Fields.Building_Name), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Building_Name))
                    .Add(itsSite.DBFieldItem(Site.Fields.Site), _
                         Fn(View.GlobalSearchPhoneBook.Fields.SecondarySearchField_Site))
                End With

                Return fields
            End Function

            ''' <summary>
            ''' Builds SELECT, then FROM, then four left outer joins. Each join goes from a foreign
            ''' key on the listing table to the GUID of the section, organization, building or site
            ''' table.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim phoneBook As New PhoneBookListing
                    Dim phoneBookSection As New PhoneBookSection
                    Dim itsOrganization As New OrgData
                    Dim itsBuilding As New Building
                    Dim itsSite As New Site

                    Dim strSql As New System.Text.StringBuilder(1024)
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))

                    strSql.Append(FROM)
                    ' As in the other views, True is passed only on this first join after FROM.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            phoneBook.TableName, phoneBook.Fn(PhoneBookListing.Fields.PhoneBookSectionGUID), _
                            phoneBookSection.TableName, phoneBookSection.Fn(PhoneBookSection.Fields.GUID), True))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            phoneBook.TableName, phoneBook.Fn(PhoneBookListing.Fields.OrganizationGUID), _
                            itsOrganization.TableName, itsOrganization.Fn(OrgData.Fields.GUID)))
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            phoneBook.TableName, phoneBook.Fn(PhoneBookListing.Fields.BuildingGUID), _
                            itsBuilding.TableName, itsBuilding.Fn(Building.Fields.GUID)))
                    ' The site join supplies SecondarySearchField_Site. The raw SiteGUID column is
                    ' also selected on its own.
                    strSql.Append( _
                        SQLLeftOuterJoin( _
                            phoneBook.TableName, phoneBook.Fn(PhoneBookListing.Fields.SiteGUID), _
                            itsSite.TableName, itsSite.Fn(Site.Fields.GUID)))

                    Return strSql.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name, prefixed with "GlobalSearchPhoneBook." when
            ''' includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.GlobalSearchPhoneBook.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GlobalSearchPhoneBook." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Per-instance column cache, filled on first access.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Ensures the cache exists, then finds the column whose key equals the enum member's
            ''' name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.GlobalSearchPhoneBook.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both interface name members from the shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' The aliases for the phone book columns: ids, category literal, the telephone number
            ''' as primary field, then the secondary fields.
            ''' </summary>
            Public Enum Fields
                GUID
                SolrCategory
                SiteGUID
                PhoneBookSectionGUID
                OrganizationGUID
                BuildingGUID

                ' primary search field
                PrimarySearchField_Telephone_Number

                ' secondary search fields
                SecondarySearchField_Job_Title
                SecondarySearchField_Personnel
                SecondarySearchField_Office_Symbol
                SecondarySearchField_Room
                SecondarySearchField_Keyword
                SecondarySearchField_Civilian_Telephone_Number
                SecondarySearchField_Contact_Phone_Number

                SecondarySearchField_Section_Name
                SecondarySearchField_Organization_Name
                SecondarySearchField_Building_Name
                SecondarySearchField_Site
            End Enum
        End Class

        Partial Public Class GlobalSearchTCOGroup
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Gives TCO groups the same single "GlobalSearch" action class as the other search
            ''' views, as a new object on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New MetaSchemaProperties
                metaProperties.ActionClass.Add("GlobalSearch")
                Return metaProperties
            End Function

        End Class

#End Region

    End Class
End Namespace
