' Defines the user certificate table for the schema framework: its columns with types, sizes,
' defaults and dropdown managers, a unique constraint, four non-unique indexes, relationship and
' display metadata, and one column recorded as dropped. Every column name is the text of a member
' of the Fields enum, turned into a string by Fn, so constraints, indexes, searches and lookups
' all refer to columns by enum member name. DBFields builds the column collection on first read
' and caches it in m_DbFields, and the indexer reads through it. As IClsUserInfo, the class names
' its admin and site-limit columns and supplies a search that keeps only enabled users.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports Unique.CoreBase.BaseClasses
Imports Unique.CoreBase.CoreClasses
Imports Unique.Utilities
Imports Unique.Utilities.SQLDBInstruction
Imports Unique.Utilities.ADOMod
Imports Unique.UtilityBase.CoreUtility
Imports Unique.CUtil
Imports Unique.Utilities.DataTableUtilities
Imports Unique.Meta.DBSchema

Imports Unique.CAIRS.Common.Strings

Namespace Schema
    Partial Public Class UserCertificate
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsUserInfo, IClsChangedSchema


#Region "Table Meta Data Properties"
        ''' <summary>
        ''' Builds fresh metadata on each call: the "Users" action class, a custom relationship from
        ''' this table's GUID to UserProfileAssoc.UserGUID, and UserName as the column shown to
        ''' identify a row.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retVal As New Meta.DBSchema.MetaSchemaProperties
            retVal.ActionClass.Add("Users")
            retVal.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.GUID), "UserProfileAssoc", UserProfileAssociation.Fields.UserGUID.ToString))
            retVal.PrimaryDisplayFieldList.Add(Fn(Fields.UserName))
            Return retVal
        End Function
        ''' <summary>
        ''' Gives a search on User_Status = UserStatus.Enabled. Enabled is the second implicit
        ''' member, so it has the value 1 and the search is User_Status = 1 as a byte.
        ''' </summary>
        Public Function ExcludeDisabledSearch() As Utilities.Search.Item Implements IClsUserInfo.ExcludeDisabledSearch
            Dim retVal As New Utilities.Search.Item(Fields.User_Status.ToString, "=", CType(UserStatus.Enabled, Byte), DbType.Byte)
            Return retVal
        End Function
#End Region

#Region "Table Meta Data"
        ''' <summary>
        ''' Returns the shared TblName, so every instance and every Fn(…, True) call uses the same
        ''' table name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return UserCertificate.TblName
            End Get
        End Property

        ''' <summary>
        ''' Each member's text is used as the column name, so renaming a member renames the column
        ''' in every definition, index and search built from it. The members are listed in the same
        ''' order GetFields adds its columns.
        ''' </summary>
        Public Enum Fields
            [GUID]
            UserName
            [EmailAddress]
            [SerialNumber]
            [EDIPI]
            [CertificateBytes]
            [User_Status]
            [SubscriberManagerGUID]
            [ResourceManagerGUID]
            [Last_Login_Date]
            [Last_Login_Location]
            [Is_System_Administrator]
            [Limit_By_Site]
            [Window_Service_Account]
            [UCE_Notifications]
            [Exclude_From_Work_Order_Assignments]
            [Manage_Global_Reports]
            [Manage_Record_Layouts]
            File_Attachment_Permission
            Note_Permission
            Note_Category_Permission
            Disabled
        End Enum


        ''' <summary>
        ''' Stays Nothing until DBFields is first read. After that it holds the cached collection
        ''' that DBFields returns.
        ''' </summary>
        Private m_DbFields As Utilities.DBFieldCollection

        ''' <summary>
        ''' Creates a new collection, stores it in m_DbFields and returns that same object. Columns
        ''' are added in the order listed here, one per Fields member. Calling this again replaces
        ''' the cached collection instead of adding to it.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.UserName.ToString, False, GetType(String), 255, DbFieldDefault.DATA, , , , "The CN from the subject field of the certificate."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.EmailAddress.ToString, False, GetType(String), 255, DbFieldDefault.DATA, , , , "The RFC822 Name from the Subject Alternate Name field or the E from the subject field of the certificate."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SerialNumber.ToString, True, GetType(System.String), 255, DbFieldDefault.DATA, , , , "The Serial Number field from the certificate."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.EDIPI.ToString, False, GetType(System.String), 10, DbFieldDefault.DATA, , , , "The Electronic Data Interchange Personal Identifier number.  This is the number that the DoD uses to uniquely identify users.  This number is the last 10 digits of the CN in the subject field of the users' certificate."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CertificateBytes.ToString, True, GetType(System.Data.SqlTypes.SqlBinary), , DbFieldDefault.DATA, , , , "The actual certificate.  This information can be compared to an incoming certificate to verify a match."))
            ' The EnumDropdownManagerClass ties this byte column to the UserStatus values: 0 is
            ' Disabled and 1 is Enabled.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.User_Status.ToString, True, GetType(System.Byte), , DbFieldDefault.DATA, , , , "The current user is not allowed access to the system if True.", , _
                New Utilities.DBField.EnumDropdownManagerClass(Of UserCertificate.UserStatus)))
            ' The relationship argument links this column to the TCO table's GUID, so the column
            ' holds a key from that table rather than free data.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SubscriberManagerGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DATA, TCOMain.GUIDRelationship("TCO"), , , "Provides a method to give this user Telephone Control Officer (TCO) privileges within cairs.net."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.ResourceManagerGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DATA, ResourceManagerMain.GUIDRelationship("Resource_Manager"), , , "Provides a method to give this user Resource Manager privileges within cairs.net."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Last_Login_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.DATA, , , , "Provides The Time and Date of the last Login by the current user."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Last_Login_Location.ToString, False, GetType(System.String), 100, DbFieldDefault.DATA, , , , "Provide the Last Login Location for the current user."))

            'to define default constraints to be false instead of null, the field default has to point to a 
            '   default constraint on the modeler and that field has to be defined as Default Value = NONE
            'there might be a better way to do this...so that you can assign a value in code instead of having a default constraint

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Is_System_Administrator.ToString, True, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "The current user is a System Administrator."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Limit_By_Site.ToString, True, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "The current user is restricted to specific sites."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Window_Service_Account.ToString, True, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "The current user is restricted to specific sites."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.UCE_Notifications.ToString, True, GetType(System.Byte), , DbFieldDefault.DefaultConstraint, , , , "The current user is restricted to specific sites.", , User.GetUCENotificationDropdownManager()))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Exclude_From_Work_Order_Assignments.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "If checked, the user will not be included in the Send to, Send Back or Assign to Work Order lists."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Manage_Global_Reports.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "The current user is allowed access to the Global Reports if True."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Manage_Record_Layouts.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultConstraint, , , , "The current user is allowed access to the Record Layouts if True."))
            ' The three permission columns are bytes whose choices come from the DTO permission
            ' enums, not from the legacy FILE_PERMISSION enum below.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.File_Attachment_Permission.ToString, False, GetType(System.Byte), , DbFieldDefault.DefaultConstraint, , , , "Determines the level of permission the user has to file attachments for notes and other records.", , _
                                            New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.FilePermission))))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Note_Permission.ToString, False, GetType(System.Byte), , DbFieldDefault.DefaultConstraint, , , , "Determines the level of permission the user has to notes.", , _
                                            New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.NotePermission))))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Note_Category_Permission.ToString, False, GetType(System.Byte), , DbFieldDefault.DefaultConstraint, , , , "Determines the level of permission the user has to note categories.", , _
                                            New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.User.NoteCategoryPermission))))
            ' This is a plain data flag with no default constraint. It is separate from
            ' User_Status, which ExcludeDisabledSearch filters on.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Disabled.ToString, False, GetType(System.Boolean), , DbFieldDefault.DATA, , , , "The current user is not allowed access to the system if True."))

            Return m_DbFields
        End Function


        ''' <summary>
        ''' Lazy getter: the first read runs GetFields and later reads return the same cached
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Makes GUID unique within the table in the given DataSet. The table must already be in
        ''' dsNew under TableName.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary>
        ''' UserName and EDIPI are indexed with CertificateBytes added as an include field.
        ''' EmailAddress and SerialNumber get plain single-column indexes.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexWithInclude(dsNew, Fn(Fields.UserName), Fn(Fields.CertificateBytes))
            CreateIndexWithInclude(dsNew, Fn(Fields.EmailAddress))
            CreateIndexWithInclude(dsNew, Fn(Fields.SerialNumber))
            CreateIndexWithInclude(dsNew, Fn(Fields.EDIPI), Fn(Fields.CertificateBytes))
        End Sub


        ''' <summary>
        ''' A single-column overload that creates a plain non-unique index on the named column.
        ''' </summary>
        Private Sub CreateIndexWithInclude(dsNew As System.Data.DataSet, fnIndex As String)
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fnIndex})
        End Sub

        ''' <summary>
        ''' Two-column overload: fills BuildIndexArgs with the one index column and the one include
        ''' column, then passes them to CreateIndexNonUnique.
        ''' </summary>
        Private Sub CreateIndexWithInclude(dsNew As System.Data.DataSet, fnIndex As String, fnInclude As String)
            Dim bia As New BuildIndexArgs
            bia.Table = dsNew.Tables(TableName)
            bia.SetFieldsToIndex(New String() {fnIndex})
            bia.SetAdditionalIncludeFieldsInIndex(New String() {fnInclude})
            CreateIndexNonUnique(bia)
        End Sub


#Region "Legacy Support"
        ''' <summary>
        ''' Explicit byte values 0, 1 and 2 fix what is stored, so these numbers must not change
        ''' even if members are reordered.
        ''' </summary>
        Public Enum FILE_PERMISSION As Byte
            Unauthorized = 0
            Read_Only = 1
            Read_Write = 2
        End Enum
#End Region

#End Region

#Region "Field Definitions"
        ''' <summary>
        ''' Default indexer: schema(Fields.EDIPI) looks up the DBField named "EDIPI" in DBFields.
        ''' Reading it builds the collection if it has not been built yet.
        ''' </summary>
        Default Public Overloads ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the member name, and adds the table prefix when asked. For example,
        ''' Fn(Fields.UserName, True) gives TableName &amp; ".UserName", while Fn(Fields.UserName)
        ''' gives just "UserName".
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = WhichField.ToString
                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property
#End Region

        ''' <summary>
        ''' User Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum UserStatus As Byte
            ''' <summary>
            ''' The values are implicit (Disabled = 0, Enabled = 1). Reordering these members would
            ''' change the stored byte and the value ExcludeDisabledSearch filters on.
            ''' </summary>
            [Disabled]
            [Enabled]
        End Enum

        ''' <summary>
        ''' Both interface helpers pass through to Fn. This keeps the caller's choice of
        ''' table-qualified or bare column names.
        ''' </summary>
        Public Function FnIsSystemAdministrator(Optional ByVal includeTableName As Boolean = False) As String Implements IClsUserInfo.FnIsSystemAdministrator
            Return Fn(Fields.Is_System_Administrator, includeTableName)
        End Function

        Public Function FnLimitBySite(Optional ByVal includeTableName As Boolean = False) As String Implements IClsUserInfo.FnLimitBySite
            Return Fn(Fields.Limit_By_Site, includeTableName)
        End Function


        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Reports Last_Password_Change_Date as a deleted field with the date given, so
        ''' schema-change processing knows that column is no longer part of this table.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim retVal As New List(Of Utility.ChangeSchemaItem)
            retVal.Add(Utility.ChangeSchemaItem.DeletedField("Last_Password_Change_Date", New Date(2014, 9, 23)))
            Return retVal
        End Function
    End Class
End Namespace
