' Defines the user table's schema: its columns, display field, relationships to the profile, site
' and organisation association tables, the columns sync needs, and the constraints and indexes it
' adds to a DataSet. The column collection is built once, on first access to DBFields, and Fn,
' DBFieldItem and every method that names a column read their names from it. The constraint and
' index methods take a DataSet that already holds the user table, and foreign keys to the manager
' tables are added only when those tables are present too. Other schemas point their columns at
' User.GUID through RelateToUserGUID and GUIDRelationship.
Imports System.Data
Imports Unique.Utilities
Imports Unique.DTO
Imports System.Collections.Generic
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.Search

Namespace Schema
    Partial Public Class User
        Inherits BaseSecurityTable
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        Implements IClsUserInfo

        ''' <summary>
        ''' Builds fresh metadata on each call. The first Fn call here triggers the lazy build of
        ''' DBFields, so the column definitions exist before any relationship is named.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim output As MetaSchemaProperties = New MetaSchemaProperties

            output.ActionClass.Add("Users")

            ' Each custom relationship joins this table's GUID column to the UserGUID column of an
            ' association table, named here by its table name as a string.
            Dim userProfileRelationship = ForeignKeyDefinition.NewSingle(TableName, Fn(User.Fields.GUID), "UserProfileAssoc", UserProfileAssociation.Fields.UserGUID.ToString())

            output.CustomRelationshipList.Add(userProfileRelationship)

            output.PrimaryDisplayFieldList.Add(Fn(Fields.User_Name))

            Dim UserSitesRelationship = ForeignKeyDefinition.NewSingle(TableName, Fn(User.Fields.GUID), "UserSiteAssociation", UserSiteAssociation.Fields.UserGUID.ToString())

            output.CustomRelationshipList.Add(UserSitesRelationship)

            Dim UserOrgsRelationship = ForeignKeyDefinition.NewSingle(TableName, Fn(User.Fields.GUID), "UserOrgAssociation", UserOrgAssociation.Fields.UserGUID.ToString())

            output.CustomRelationshipList.Add(UserOrgsRelationship)

            ' Sync is given user name, first name and last name only, so a synced user record
            ' carries just these three columns.
            output.SwitchSyncProps.FieldsNeededBySync.Add(Fn(User.Fields.User_Name))
            output.SwitchSyncProps.FieldsNeededBySync.Add(Fn(User.Fields.First_Name))
            output.SwitchSyncProps.FieldsNeededBySync.Add(Fn(User.Fields.Last_Name))

            Return output
        End Function

        ''' <summary>
        ''' Looks a column up by the enum member's name, which is also the name each column is
        ''' registered under in GetFields. A Fields member with no matching entry there finds no
        ''' column.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Schema.User.Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return Schema.User.TblName
            End Get
        End Property
        ''' <summary>
        ''' Lazy, built once per instance, and the same collection is returned on every later call.
        ''' GetFields reads only TableName, so the build cannot loop back into this property.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the column's PermName from its DBField rather than the enum name. With
        ''' IncludeTableInName the table name is prefixed, giving
        ''' "&lt;TableName&gt;.&lt;PermName&gt;".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Schema.User.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim output As String
                output = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    output = Me.TableName & "." & output
                End If
                Return output
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Schema.User.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces "Table.Column<Operator>Value". Value is appended exactly as passed, so any quoting
            ' of literals is up to the caller.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Registers every column in order under its Fields name. The string columns carry their
        ''' maximum length, while GUID uses 0 and the remaining Guid, date and boolean columns leave
        ''' the length out. The last two arguments of some calls attach a lookup relationship or a
        ''' dropdown.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
            ' The supervisor column refers back to this same table through
            ' UserLookup.GUIDRelationship and takes its value from the database default.
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.ParentUserGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.DatabaseDefault, UserLookup.GUIDRelationship, , , "Identifies Supervisor of the Current User."))
            ' User_Name and Operator_Number share LengthOfUserName, so changing that constant
            ' resizes both columns.
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.User_Name.ToString, True, GetType(String), LengthOfUserName, , , , , "Provides the Name of the current user."))

            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.First_Name.ToString, False, GetType(String), 25, , , , , "Provides the First Name of the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Last_Name.ToString, False, GetType(String), 25, , , , , "Provides the Last Name of the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Email_Address.ToString, False, GetType(String), 75, , , , , "Provides the E-mail address of the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Phone_Number.ToString, False, GetType(String), 30, , , , , "Provides the Telephone number of the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Alt_Phone_Number.ToString, False, GetType(String), 30, , , , , "Provides the Alternate telephone number for the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Fax_Phone_Number.ToString, False, GetType(String), 30, , , , , "Provides the Fax number for the current user."))

            ' The subscriber and resource manager columns point at the TCO and resource manager
            ' tables, passing a custom translated field name. These are the columns
            ' CreateForeignKeyConstraints and CreateIndexes later relate and index.
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.SubscriberManagerGUID.ToString, False, GetType(Guid), , , Schema.TCOMain.GUIDRelationship("TCO"), , , "Provides a method to give this user Telephone Control Officer (TCO) privileges within cairs.net."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.ResourceManagerGUID.ToString, False, GetType(Guid), , , Schema.ResourceManagerMain.GUIDRelationship("Resource_Manager"), , , "Provides a method to give this user Resource Manager privileges within cairs.net."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Last_Login_Date.ToString, False, GetType(DateTime), , , , , , "Provides The Time and Date of the last Login by the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Last_Login_Location.ToString, False, GetType(String), 100, , , , , "Provide the Last Login Location for the current user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Last_Password_Change_Date.ToString, False, GetType(DateTime), , , , , , "Provides the Date and Time the current user Last Changed his or her Password."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Disabled.ToString, True, GetType(Boolean), , , , , , "The current user is not allowed access to the system if True."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.New_Unauthorized_User.ToString, True, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user was added automatically after attempting to log in to the system.  The user will not be able to access the system until this value is set to False."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Operator_Number.ToString, False, GetType(String), LengthOfUserName, , , , , "Operator Number associated with the CAIRS user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.User_Job_Title.ToString, False, GetType(String), 40, , , , , "The job title of this user."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Is_System_Administrator.ToString, True, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user is a System Administrator."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Limit_By_Site.ToString, True, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user is restricted to specific sites."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Window_Service_Account.ToString, True, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user is restricted to specific sites."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.UCE_Notifications.ToString, True, GetType(Byte), , DbFieldDefault.Custom, , , , "The current user is restricted to specific sites.", , GetUCENotificationDropdownManager))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Exclude_From_Work_Order_Assignments.ToString, False, GetType(Boolean), , DbFieldDefault.Custom, , , , "If checked, the user will not be included in the Send to, Send Back or Assign to Work Order lists."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Manage_Global_Reports.ToString, False, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user is allowed access to the Global Reports if True."))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Manage_Record_Layouts.ToString, False, GetType(Boolean), , DbFieldDefault.Custom, , , , "The current user is allowed access to the Record Layouts if True."))
            ' Each of the three permission columns is stored as a Byte, and its dropdown is built
            ' from the matching DTO enum, so the choices shown follow that enum's members.
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.File_Attachment_Permission.ToString, False, GetType(Byte), , DbFieldDefault.Custom, , , , "Determines the level of permission the user has to file attachments for notes and other records.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.FilePermission))))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Note_Permission.ToString, False, GetType(Byte), , DbFieldDefault.Custom, , , , "Determines the level of permission the user has to notes.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.NotePermission))))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Note_Category_Permission.ToString, False, GetType(Byte), , DbFieldDefault.Custom, , , , "Determines the level of permission the user has to note categories.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.NoteCategoryPermission))))
            ' The flags the database creator's default user sets (CAIRSDBDefaults.CreateUserIfMissing).
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Activation_Status.ToString, True, GetType(Boolean), , DbFieldDefault.boolean_False))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Delegate_Password.ToString, True, GetType(Boolean), , DbFieldDefault.boolean_False))
            m_DbFields.Add(New DBField(TableName, Schema.User.Fields.Enterprise_User.ToString, True, GetType(Boolean), , DbFieldDefault.boolean_False))


            Return m_DbFields
        End Function
        ''' <summary>
        ''' Shared so GetFields can call it while building a column. The dropdown is typed on
        ''' UCENotificationType, and its enum descriptions are swapped for the user-facing text
        ''' below.
        ''' </summary>
        Public Shared Function GetUCENotificationDropdownManager() As DBField.DropdownManagerClass
            Dim output = New DBField.EnumDropdownManagerClass(Of DTO.Table.User.UCENotificationType)
            Dim customDropdown = New Generic.Dictionary(Of DTO.Table.User.UCENotificationType, String)

            ' Only these four enum members get custom text. Each key may be added just once,
            ' because Dictionary.Add throws on a duplicate.
            customDropdown.Add(DTO.Table.User.UCENotificationType.None, "Don't notifiy of any events")
            customDropdown.Add(DTO.Table.User.UCENotificationType.Debug, "Notify all events (This is only recommended when you are troubleshooting UCE from cairs.net UCE Monitor")
            customDropdown.Add(DTO.Table.User.UCENotificationType.Errors, "Notify error and critical events from UCE")
            customDropdown.Add(DTO.Table.User.UCENotificationType.Critical, "Only notify when UCE is down or not collecting calls")

            output.Descriptions = customDropdown

            Return output
        End Function


        ''' <summary>
        ''' Builds a numbered column name from the enum member's name. Element 0 gives the bare
        ''' name, and element 3 gives the name followed by "3". No column lookup happens here, so
        ''' the result is never checked against DBFields.
        ''' </summary>
        Public ReadOnly Property FnExtra(ByVal whichExtraField As Schema.User.ExtraFields, ByVal elementNumber As Byte) As String

            Get
                If elementNumber = 0 Then
                    Return whichExtraField.ToString
                Else
                    Return whichExtraField.ToString & elementNumber
                End If

            End Get

        End Property
        ''' <summary>
        ''' Each foreign key is created only if its parent table exists in the DataSet, so a partial
        ''' DataSet still builds. Both relationships pass Rule.None for delete and update.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' NOTE:  We should never Cascade Delete the User Table because of SQL limitation on Cascades.

            If dsNew.Tables.Contains(Schema.TCOMain.TblName) Then
                TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Schema.User.Fields.SubscriberManagerGUID), Rule.None, Rule.None)
            End If

            If dsNew.Tables.Contains(Schema.ResourceManagerMain.TblName) Then
                ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(Schema.User.Fields.ResourceManagerGUID), Rule.None, Rule.None)
            End If

        End Sub

        ''' <summary>
        ''' The user name and the GUID each get their own single-column unique constraint. This
        ''' assumes dsNew already contains this table, because the table is looked up by name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.User_Name)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Each composite index puts the manager GUID first and the user GUID second. A lookup of
        ''' users by subscriber or resource manager can therefore use the index and also get the
        ''' user GUID from it.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ParentUserGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(User.Fields.SubscriberManagerGUID), Fn(User.Fields.GUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(User.Fields.ResourceManagerGUID), Fn(User.Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Finds the specified field in a child table and specifies that it must be a valid reference from the parent.
        ''' </summary>
        ''' <param name="p_dsNew">
        ''' The dataset containing the parent and child.
        ''' </param>
        ''' <param name="p_TableToRelate">
        ''' The name of the child table.
        ''' </param>
        ''' <param name="p_FieldToRelate">
        ''' The name of the field in the child table.
        ''' </param>
        ''' <param name="DeleteRule">
        ''' What to do on a delete.
        ''' </param>
        ''' <param name="UpdateRule">
        ''' What to do on an update.
        ''' </param>
        Friend Shared Sub RelateToUserGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            ' A throwaway instance supplies the table name and the GUID's PermName, because both
            ' are instance members.
            Dim parent As New User
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, parent.TableName, p_FieldToRelate, parent.Fn(User.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' The relationship keys on GUID and shows User_Name as its display column. Because VB
        ''' treats Nothing as equal to String.Empty, passing Nothing or "" leaves the default
        ''' translated name in place.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customTranslatedFieldName As String = Nothing) As Utilities.DBField.SchemaRelationship
            Dim userSchema = New User
            Dim output = New Utilities.DBField.SchemaRelationship(userSchema, User.Fields.GUID.ToString, New String() {User.Fields.User_Name.ToString})
            If customTranslatedFieldName <> String.Empty Then
                output.CustomTranslatedFieldName = customTranslatedFieldName
            End If
            Return output
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Provides information regarding Authorized Users.  Identifies the Current User and provides contact information: (Telephon Number (Also Alternate Number, if any), Fax Number (if any),  E-mail Address, Date and Time Last Changed Password, Date and Time User last logged in, and the users' Last Login Location."
            End Get
        End Property
        ''' <summary>
        ''' Reports a single schema change item, with the description "Deleted".
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim output As New Generic.List(Of Utility.ChangeSchemaItem)
            output.Add(New Utility.ChangeSchemaItem("Deleted", #1/10/2012#))
            Return output
        End Function

        ''' <summary>
        ''' Builds a display expression that joins the strings with "+". With alias "u" it returns
        ''' "(u.First_Name + ' ' + u.Last_Name + ' (' + u.User_Name + ')')". A Nothing or empty
        ''' alias falls back to TableName, since VB string comparison treats both as equal to
        ''' Nothing.
        ''' </summary>
        Public Function UserDropDownQueryExpression(Optional ByVal tableAlias As String = Nothing) As String
            If tableAlias = Nothing Then
                tableAlias = TableName
            End If
            Return "(" & FullyQualifyFieldName(tableAlias, Schema.User.Fields.First_Name) & " + ' ' + " & FullyQualifyFieldName(tableAlias, Schema.User.Fields.Last_Name) & _
                " + ' (' + " & FullyQualifyFieldName(tableAlias, Schema.User.Fields.User_Name) & " + ')')"
        End Function

        ''' <summary>
        ''' Uses the enum member's name rather than Fn's PermName, so the expression names the
        ''' columns exactly as the Fields enum spells them.
        ''' </summary>
        Private Function FullyQualifyFieldName(tableAlias As String, fld As Schema.User.Fields) As String
            Return tableAlias & "." & fld.ToString
        End Function

        ''' <summary>
        ''' This method and FnLimitBySite expose the two security flag columns through IClsUserInfo,
        ''' so callers get the column names without knowing the Fields enum.
        ''' </summary>
        Public Function FnIsSystemAdministrator(Optional ByVal includeTableName As Boolean = False) As String Implements IClsUserInfo.FnIsSystemAdministrator
            Return Me.Fn(Fields.Is_System_Administrator, includeTableName)
        End Function

        Public Function FnLimitBySite(Optional ByVal includeTableName As Boolean = False) As String Implements IClsUserInfo.FnLimitBySite
            Return Me.Fn(Fields.Limit_By_Site, includeTableName)
        End Function

        ''' <summary>
        ''' Builds a search item that keeps only rows whose Disabled flag is False. The column is
        ''' named by its enum name, and the value is typed as DbType.Boolean.
        ''' </summary>
        Public Function ExcludeDisabledSearch() As Utilities.Search.Item Implements IClsUserInfo.ExcludeDisabledSearch
            Return New Item(Fields.Disabled.ToString, "=", False, DbType.Boolean)
        End Function

    End Class

End Namespace
