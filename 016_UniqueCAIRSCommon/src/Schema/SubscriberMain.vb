' Describes the subscriber table to a metadata-driven schema framework: its columns, unique
' constraints, foreign keys, indexes, display metadata, schema change history and the lookup
' expressions other schemas use to point at a subscriber. Column names come from the Fields enum
' through Fn, so every definition, constraint and SQL fragment here follows the enum member names.
' The field collection is built once per instance on the first read of DBFields and cached in
' m_DbFields. Shared helpers create a throwaway SubscriberMain just to read its table and column
' names. GUIDRelationship targets either this table or the component subscriber view, depending on
' MetaVariable.GenerateMode.
Option Strict Off

Imports System.Data
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Util
Imports Unique.Meta.Custom

Namespace Schema

    ''' <summary>
    ''' Each interface member is implemented under a local name, so callers through
    ''' IClsDataDefinition see DataFields and TableOrViewName rather than DBFields and TableName.
    ''' </summary>
    Public Class SubscriberMain
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, so changes a caller makes to the result
        ''' do not carry over to the next call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties
            With metaProperties

                .ActionClass.Add("Subscribers")

                ' The order of these Add calls sets the display order: First_Name, then Last_Name,
                ' then Email_Address.
                .PrimaryDisplayFieldList.Add(Fn(Fields.First_Name))

                .PrimaryDisplayFieldList.Add(Fn(Fields.Last_Name))
                .PrimaryDisplayFieldList.Add(Fn(Fields.Email_Address))

                ' The format call produces the key "Subscribers.UPDATE.ResetPassword", which goes
                ' to ResetSubscriberPassword.GetMetadata as the command's identifier.
                .CustomCommands.Add(ResetSubscriberPassword.GetMetadata(String.Format("{0}.ResetPassword", "Subscribers.UPDATE")))
                .AllowWorkOrderAttachment = True
            End With

            Return metaProperties
        End Function

        ''' <summary>
        ''' Each member's ToString is the physical column name used by GetFields, Fn and the
        ''' constraint methods, so renaming a member renames the column. Every member here has a
        ''' matching DBField in GetFields, although it is added in a different order there.
        ''' </summary>
        Public Enum Fields
            GUID                         'GUID of record     (Unique Identifier) (Primary Key)
            DateAdded
            SiteGUID                     'GUID From MainSite (Unique Identifier)
            ProfileGUID                  'GUID of profile    (Unique Identifier)
            OrganizationGUID
            Authorized                   'Subscriber Authorization to Access Subscriber Portal (Boolean)
            Disabled                     'Disable Subscriber Boolean (Boolean)
            Last_Name                    'Last Name of Subscriber
            First_Name                   'First Name of Subscriber
            Middle_Name                  'Middle name of subscriber
            Alt_Sub_Number               'Alternate unique identifier for subscriber.
            Rank                         'Subscriber Rank
            Branch                       'Subscriber Branch
            Grade
            Rate
            Email_Address                'Subscriber E-mail Address
            Contact_Phone_Number         'Call back number for subscriber.
            Subscriber_Id
            Password                     'Password used to access portal.
            User_Name                    'Subscriber User Name
            Key_Word
            Publishing_Option
            AddedFrom
            Is_Portal_Administrator      'Is Portal Administrator Boolean (Boolean)
            Last_Login_Date              'Last Login Date and Time
            Last_Login_Location
            Comments                     'Provides comments on subscriber if needed.
            Subscriber_Misc_1
            Subscriber_Misc_2
            Subscriber_Misc_3
            Subscriber_Misc_4
            Subscriber_Misc_5
            Portal_Request
            Password_Reset
            Subscriber_Date_1
            Subscriber_Date_2
            Subscriber_Date_3
            Subscriber_Date_4
            Subscriber_Date_5
            Account_Type
            Certificate_User_Name
            Certificate_Serial_Number
            Certificate_EDIPI
            CertificateBytes
            ActiveDirEntry
            Job_Description
            CommandingOfficerGUID
            SubDomainGuid
            SubPriorityGUID
            SubSupportRmGUID
            NetworkServiceId
            OrgName
            AccountNumber
            ServiceAgreementGUID
            ServiceCodeGUID
            Bolinvoice
            BolStemSubscriber
            Sub_delete
        End Enum

        ''' <summary>
        ''' Stays Nothing until DBFields is first read; after that it holds the one collection this
        ''' instance hands out.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Creates the collection, stores it in m_DbFields and returns that same object. The order
        ''' of the Add calls is the order of the fields in the collection. Relationship objects
        ''' attached here only describe the link; the actual foreign keys come from
        ''' CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' The primary key column gets DbFieldDefault.NewGuid as its default and no
            ' description.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid, , , , Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), , , Site.GUIDRelationship, , , "Identifies the Main Site."))
            ' The relationship is built with the custom name "Organization" passed to
            ' OrgData.GUIDRelationship.
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , , OrgData.GUIDRelationship("Organization")))

            m_DbFields.Add(New DBField(TableName, Fields.Authorized.ToString, False, GetType(Boolean), , , , , , "Is subscriber authorized to use Subscriber Portal?"))
            m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, False, GetType(Boolean), , , , , , "Has the subscriber's account been disabled by the Administrator?"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(String), 50, , , , , "Provides the Last Name of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(String), 50, , , , , "Provides the First Name of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.Middle_Name.ToString, False, GetType(String), 25, , , , , "Subscriber middle name"))
            m_DbFields.Add(New DBField(TableName, Fields.Job_Description.ToString, False, GetType(String), 80))
            m_DbFields.Add(New DBField(TableName, Fields.Alt_Sub_Number.ToString, False, GetType(String), 15, , , , , "Unique alternate identifier for subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.Rank.ToString, False, GetType(String), 25, , , , , "Provides the Rank of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.Branch.ToString, False, GetType(String), 20, , , , , "Provides the Branch of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.Grade.ToString, False, GetType(String), 10, , , , , "Provides the Grade of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.Rate.ToString, False, GetType(String), 5, , , , , "Provides the Rate of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(String), 75, , , , , "Provides the e-mail address of the subscriber selected."))

            ' Subscriber_Id is not filled in directly; the Formula assigned next makes it a
            ' computed column.
            Dim subscriberIdField = New DBField(TableName, Fields.Subscriber_Id.ToString, False, GetType(String), 256, , , , , "Used to provide more info to user in subscriber dropdown")


            ' CONCAT treats NULL parts as empty, but '(' + NULL + ')' is NULL, so ISNULL falls
            ' back from e-mail to user name to ''. Example: First "Ann", Middle NULL, Last "Lee",
            ' Email NULL, User_Name "alee" gives "Ann  Lee (alee)", with two spaces because the
            ' middle name is empty.
            subscriberIdField.Formula = $"CONCAT({Fn(Fields.First_Name)}, ' ',{Fn(Fields.Middle_Name)}, ' ', {Fn(Fields.Last_Name)}, ' ', ISNULL('(' + {Fn(Fields.Email_Address)} +')', ISNULL('(' + {Fn(Fields.User_Name)} + ')', '')))"
            m_DbFields.Add(subscriberIdField)

            m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone_Number.ToString, False, GetType(String), 30, , , , , "Provides the Contact Phone Number for the subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, False, GetType(Guid), , , Profile.GUIDRelationship, , , "Identifies the Profile of the Subscriber selected."))
            m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, False, GetType(String), 50, , , , , "Provides the User Name."))

            ' Stored as a Byte. The dropdown lists the Publishing_Option enum, whose values 0, 1,
            ' 4 and 12 all fit in a byte.
            Dim publishingOptionField = New DBField(TableName, Fields.Publishing_Option.ToString, True, GetType(Byte))
            publishingOptionField.DropdownManager = DropdownManagerForPublishingOptionType()
            m_DbFields.Add(publishingOptionField)

            m_DbFields.Add(New DBField(TableName, Fields.Key_Word.ToString, False, GetType(String), 50, , , , , "Indicates status of directory listing."))


            m_DbFields.Add(New DBField(TableName, Fields.DateAdded.ToString, True, GetType(Date), , , , , , "Date Subscriber added to database."))
            m_DbFields.Add(New DBField(TableName, Fields.AddedFrom.ToString, False, GetType(Byte), , , , , , "Source of information."))
            m_DbFields.Add(New DBField(TableName, Fields.ActiveDirEntry.ToString, False, GetType(Boolean), , , , , , "Sub has companion Active Directory Entry."))

            ' CommandingOfficerGUID carries a relationship for lookups.
            ' CreateForeignKeyConstraints and CreateIndexes also give it a foreign key and an
            ' index.
            m_DbFields.Add(New DBField(TableName, Fields.CommandingOfficerGUID.ToString, False, GetType(Guid), , ,
                                      CommandingOfficer.GUIDRelationship, , , "Reference to the commanding officer for this subscriber."))

            ' Imported subscriber values (SD 17100): the import drops their dropdowns again in Subscribers.DoInsertBegin.
            m_DbFields.Add(New DBField(TableName, Fields.SubDomainGuid.ToString, False, GetType(Guid), , , , , , "Sub-domain of the subscriber."))
            ' As with SubDomainGuid, no relationship object is attached here, so these GUIDs get
            ' no lookup definition from this schema.
            m_DbFields.Add(New DBField(TableName, Fields.SubPriorityGUID.ToString, False, GetType(Guid), , , , , , "Priority of the subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.SubSupportRmGUID.ToString, False, GetType(Guid), , , , , , "Support resource manager of the subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.NetworkServiceId.ToString, False, GetType(Guid), , , , , , "Network service of the subscriber."))
            ' Organization name and account number the managed-subscriber lists sort by.
            m_DbFields.Add(New DBField(TableName, Fields.OrgName.ToString, False, GetType(String), 100, , , , , "Organization name of the subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.AccountNumber.ToString, False, GetType(String), 70, , , , , "Account number of the subscriber."))

            ' Account_Type is a Byte defaulting to DbFieldDefault.Zero. Its dropdown is built from
            ' the Account_Type enum, where 0 and 1 each carry two member names.
            Dim accountTypeField = New DBField(TableName, Fields.Account_Type.ToString, True, GetType(Byte), , DbFieldDefault.Zero)
            accountTypeField.DropdownManager = DropdownManagerForAccountType()
            m_DbFields.Add(accountTypeField)

            ' The length of 250 is the only constraint this schema puts on the stored password
            ' text.
            m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, False, GetType(String), _
                                                   250, , , , , "Encrypted password"))

            m_DbFields.Add(New DBField(TableName, Fields.Password_Reset.ToString, False, GetType(Boolean), , , , , , "Does the user need to reset their password?"))

            m_DbFields.Add(New DBField(TableName, Fields.Comments.ToString, False, GetType(String), 250, , , , , "Comments field"))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Misc_1.ToString, False, GetType(String), 150, , , , , "Miscellaneous field for users."))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Misc_2.ToString, False, GetType(String), 150, , , , , "Miscellaneous field for users."))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Misc_3.ToString, False, GetType(String), 150, , , , , "Miscellaneous field for users."))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Misc_4.ToString, False, GetType(String), 150, , , , , "Miscellaneous field for users."))
            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Misc_5.ToString, False, GetType(String), 150, , , , , "Miscellaneous field for users."))

            ' Is_Portal_Administrator and Portal_Request below both default through
            ' DbFieldDefault.Zero and pass Nothing as the description.
            m_DbFields.Add(New DBField(TableName, Fields.Is_Portal_Administrator.ToString, True, GetType(Boolean), , DbFieldDefault.Zero, , , , Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Portal_Request.ToString, True, GetType(Boolean), , DbFieldDefault.Zero, , , , Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Certificate_User_Name.ToString, False, GetType(String), 255, , , , , "The CN from the subject field of the certificate."))

            m_DbFields.Add(New DBField(TableName, Fields.Certificate_Serial_Number.ToString, False, GetType(String), 255, , , , , "The Serial Number field from the certificate."))

            m_DbFields.Add(New DBField(TableName, Fields.Certificate_EDIPI.ToString, False, GetType(String), 10, , , , , "The Electronic Data Interchange Personal Identifier number.  This is the number that the DoD uses to uniquely identify users.  This number is the last 10 digits of the CN in the subject field of the users' certificate."))

            ' Stored as SqlBinary with no length argument, unlike the string columns, which all
            ' give one.
            m_DbFields.Add(New DBField(TableName, Fields.CertificateBytes.ToString, False, GetType(SqlTypes.SqlBinary), , , , , , "The actual certificate.  This information can be compared to an incoming certificate to verify a match."))

            m_DbFields.Add(New DBField(TableName, Fields.Last_Login_Date.ToString, False, GetType(Date), , , , , , "Provides The Time and Date of the last Login by the current user."))

            m_DbFields.Add(New DBField(TableName, Fields.Last_Login_Location.ToString, False, GetType(String), 100, , , , , "Provide the Last Login Location for the current user."))

            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Date_1.ToString, False, GetType(Date), , , , , , "Miscellaneous field for subscribers."))

            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Date_2.ToString, False, GetType(Date), , , , , , "Miscellaneous field for subscribers."))

            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Date_3.ToString, False, GetType(Date), , , , , , "Miscellaneous field for subscribers."))

            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Date_4.ToString, False, GetType(Date), , , , , , "Miscellaneous field for subscribers."))

            m_DbFields.Add(New DBField(TableName, Fields.Subscriber_Date_5.ToString, False, GetType(Date), , , , , , "Miscellaneous field for subscribers."))
            ' ServiceAgreementGUID and ServiceCodeGUID get no relationship and no foreign key
            ' anywhere in this class.
            m_DbFields.Add(New DBField(TableName, Fields.ServiceAgreementGUID.ToString, False, GetType(Guid), , , , , , "The service agreement of the subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.ServiceCodeGUID.ToString, False, GetType(Guid), , , , , , "The service code of the subscriber."))
            m_DbFields.Add(New DBField(TableName, Fields.Bolinvoice.ToString, False, GetType(Boolean), , , , , , "Whether the subscriber is invoiced (True when not set)."))
            m_DbFields.Add(New DBField(TableName, Fields.BolStemSubscriber.ToString, False, GetType(Boolean), , , , , , "Whether the subscriber is a stem subscriber (False when not set)."))
            m_DbFields.Add(New DBField(TableName, Fields.Sub_delete.ToString, False, GetType(Boolean), , , , , , "Whether the subscriber is marked deleted."))

            ' Returns the instance field, so DBFields and this function hand back the same
            ' collection.
            Return m_DbFields

        End Function

        ''' <summary>
        ''' The first read builds the collection; later reads return the cached object, so edits a
        ''' caller makes to it are seen by every later use on this instance, including DBFieldItem.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' GetFields already assigns m_DbFields, so this assignment stores the same object
                ' again.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds three single-column unique constraints to this table in the supplied DataSet. The
        ''' User_Name and Alt_Sub_Number calls pass False as the third argument, while the GUID call
        ''' leaves it at its default. The table must already exist in dsNew under TableName.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                             {Fn(Fields.GUID)})

            'userid is unique
            Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                                         {Fn(Fields.User_Name)}, False)

            'Subscriber View ID
            Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                                        {Fn(Fields.Alt_Sub_Number)}, False)

        End Sub


        ''' <summary>
        ''' Each helper gets the DataSet, this table's name and the local column that references the
        ''' other table. The two lookup GUIDs OrganizationGUID and CommandingOfficerGUID are indexed
        ''' in CreateIndexes as well.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
            Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID))
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
            CommandingOfficer.RelateToGuid(dsNew, TableName, Fn(Fields.CommandingOfficerGUID))
        End Sub

        ''' <summary>
        ''' Non-unique single-column indexes on the three reference columns and on Email_Address.
        ''' User_Name and Alt_Sub_Number already get unique constraints from CreateTableConstraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                                           {Fn(Fields.SiteGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                           {Fn(Fields.OrganizationGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                          {Fn(Fields.CommandingOfficerGUID)})

            CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                { Fn(Fields.Email_Address)})

        End Sub

        ''' <summary>
        ''' Used by other schemas to add a foreign key from their column to SubscriberMain.GUID. A
        ''' temporary instance supplies the table name and key column. Both rules default to
        ''' System.Data.Rule.None, so unless a caller overrides them, deletes and updates of a
        ''' subscriber are not cascaded.
        ''' </summary>
        Friend Shared Sub RelateToSubscriberMainGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                             ByVal p_SubscriberMainGUIDFieldToRelate As String, _
                                             Optional ByVal deleteRule As Rule = Rule.None, _
                                             Optional ByVal updateRule As Rule = Rule.None)

            Dim subscriberTable As New SubscriberMain()
            ' The empty string goes into CreateForeignKey's parameter between deleteRule and
            ' updateRule, in that position.
            CreateForeignKey(p_dsNew, p_TableToRelate, subscriberTable.TableName, p_SubscriberMainGUIDFieldToRelate, _
                             subscriberTable.Fn(SubscriberMain.Fields.GUID), deleteRule, "", updateRule)

        End Sub

        ''' <summary>
        ''' Chooses the lookup target by mode. In generate mode it points at this table's GUID and
        ''' shows the computed Subscriber_Id. Otherwise it points at the component subscriber view,
        ''' shows Full_Name, User_Name and Rank, and sets a translated field name.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim returnVal As DBField.SchemaRelationship

            ' In generate mode p_customFieldName is ignored and no CustomTranslatedFieldName is
            ' set.
            If MetaVariable.GenerateMode Then
                Dim subscriberMainTable As New SubscriberMain
                returnVal = New DBField.SchemaRelationship(subscriberMainTable, Fields.GUID.ToString, New String() {Fields.Subscriber_Id.ToString})
            Else
                Dim subscriberView As New View.ComponentSubscriberView
                returnVal = New DBField.SchemaRelationship(subscriberView, subscriberView.Fn(View.ComponentSubscriberView.Fields.GUID), _
                                                           New String() {subscriberView.Fn(View.ComponentSubscriberView.Fields.Full_Name), _
                                                                         subscriberView.Fn(View.ComponentSubscriberView.Fields.User_Name), _
                                                                         subscriberView.Fn(View.ComponentSubscriberView.Fields.Rank)})
                ' VB string comparison treats Nothing as equal to String.Empty, so both the
                ' default Nothing and "" fall through to "Subscriber Name".
                If p_customFieldName <> String.Empty Then
                    returnVal.CustomTranslatedFieldName = p_customFieldName
                Else
                    returnVal.CustomTranslatedFieldName = "Subscriber Name"
                End If
            End If

            Return returnVal
        End Function

        ''' <summary>
        ''' Unlike GUIDRelationship, this always targets the table itself, whatever the mode, and
        ''' uses the SQL expression from GetDisplayFieldSql as its display.
        ''' </summary>
        Friend Shared Function GUIDRelationshipSubscriberTable() As DBField.SchemaRelationship
            Dim subscriberMainTable As New SubscriberMain

            Dim returnVal As New DBField.SchemaRelationship(subscriberMainTable, Fields.GUID.ToString, GetDisplayFieldSql)
            Return returnVal
        End Function

        Public Shared Function GetDisplayFieldSql() As String
            ' The four column names are passed unqualified, so the resulting SQL refers to them
            ' without a table prefix.
            Return Utility.CreateSqlUserField(Fields.First_Name.ToString(), Fields.Last_Name.ToString(), Fields.User_Name.ToString(), Fields.Certificate_User_Name.ToString())
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Always True; nothing in this class changes it.
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies MainSite, Subscriber Profile, and Subscriber Account.  Provides User Name, the First and Last Name of the Subscriber, Rank of Subscriber, e-mail address, and Contact Phone Number."
            End Get
        End Property


        'Publishing_Option -------------------------------------------------------------------------------
        Public Enum Publishing_Option          'Publishing Option
            ''' <summary>
            ''' Explicit values; the dropdown built in DropdownManagerForPublishingOptionType works
            ''' from this enum type.
            ''' </summary>
            None = 0
            Annual = 1
            Quarterly = 4
            Monthly = 12
        End Enum

        Public Shared Function DropdownManagerForPublishingOptionType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(Publishing_Option))
        End Function

        ''' <summary>
        ''' Appends "(ISNULL(&lt;table&gt;.Last_Name, '') + ', ' + ISNULL(&lt;table&gt;.First_Name,
        ''' ''))" to str, with the columns qualified through Fn(..., True). Example: Last "Lee" and
        ''' First NULL gives "Lee, ". An alias is added only when nameInView is neither Nothing nor
        ''' empty.
        ''' </summary>
        Friend Sub CreateSubcriberLookupViewField(ByVal str As Text.StringBuilder, Optional ByVal nameInView As String = Nothing)

            'LastName + ", " + FirstName
            str.Append("(")
            str.Append("ISNULL(")
            str.Append(Fn(Fields.Last_Name, True))

            str.Append(", '')")
            str.Append(" + ', ' + ")
            str.Append("ISNULL(")
            str.Append(Fn(Fields.First_Name, True))
            str.Append(", '')")
            str.Append(")")

            ' With no alias the caller gets a bare expression, which SubscriberName_DbField relies
            ' on.
            If Not String.IsNullOrEmpty(nameInView) Then
                str.Append(" AS ")
                str.Append(nameInView)
            End If
        End Sub

        ''' <summary>
        ''' Wraps the StringBuilder overload for callers that need the expression as a string.
        ''' </summary>
        Friend Function CreateSubcriberLookupViewField(Optional ByVal nameInView As String = Nothing) As String
            Dim str As New Text.StringBuilder
            CreateSubcriberLookupViewField(str, nameInView)

            Return str.ToString
        End Function

        ''' <summary>
        ''' Builds a new DBField on every read. The expression is created without an alias, and
        ''' nameInView is passed to the DBField separately, defaulting to "Subscriber_Name". The
        ''' table name argument is empty.
        ''' </summary>
        Public ReadOnly Property SubscriberName_DbField(Optional nameInView As String = "Subscriber_Name") As DBField
            Get
                Dim field = New DBField(String.Empty, CreateSubcriberLookupViewField(), nameInView, GetType(String))
                Return field
            End Get
        End Property


        'Account_Type ------------------------------------------------------------------------------------
        Public Enum Account_Type
            ''' <summary>
            ''' Unnumbered members count from 0, so Administrator=0, Customer=1, System=2,
            ''' Subscriber=3 and Notification=4. Unofficial=0 and Official=1 then reuse the values
            ''' of Administrator and Customer.
            ''' </summary>
            Administrator
            Customer
            System
            Subscriber
            Notification
            Unofficial = 0
            Official = 1
        End Enum

        Public Shared Function DropdownManagerForAccountType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(Account_Type))
        End Function

        ''' <summary>
        ''' Same pattern as the other dropdown factories, but for AuthenticationType. No field in
        ''' GetFields uses it.
        ''' </summary>
        Public Shared Function DropdownManagerForAuthType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(AuthenticationType))
        End Function

        ''' <summary>
        ''' Implicit values are APIBase=0, DodCertificate=1 and Mixed=2. Windows is set explicitly
        ''' to 3, the value it would have had anyway.
        ''' </summary>
        Public Enum AuthenticationType
            APIBase
            DodCertificate
            Mixed
            Windows = 3
        End Enum

        ''' <summary>
        ''' Returns a fresh list of schema change items on each call. The two-argument items name a
        ''' column with only a date: Authentication_Type and TCOGuid, neither of which is in Fields.
        ''' The three-argument items pair the earlier names User_Misc_1 through User_Misc_5 with the
        ''' current Subscriber_Misc_1 through Subscriber_Misc_5 columns.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)

            ChangeList.Add(New Utility.ChangeSchemaItem("Authentication_Type", New Date(2010, 7, 19)))
            ChangeList.Add(New Utility.ChangeSchemaItem("User_Misc_1", Fields.Subscriber_Misc_1.ToString, New Date(2011, 2, 24)))
            ChangeList.Add(New Utility.ChangeSchemaItem("User_Misc_2", Fields.Subscriber_Misc_2.ToString, New Date(2011, 2, 24)))
            ChangeList.Add(New Utility.ChangeSchemaItem("User_Misc_3", Fields.Subscriber_Misc_3.ToString, New Date(2011, 2, 24)))
            ChangeList.Add(New Utility.ChangeSchemaItem("User_Misc_4", Fields.Subscriber_Misc_4.ToString, New Date(2011, 2, 24)))
            ChangeList.Add(New Utility.ChangeSchemaItem("User_Misc_5", Fields.Subscriber_Misc_5.ToString, New Date(2011, 2, 24)))

            ChangeList.Add(New Utility.ChangeSchemaItem("TCOGuid", New Date(2013, 4, 5)))

            Return ChangeList
        End Function

#Region " Table Information "

        ''' <summary>
        ''' Table Name
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' Every DBField in GetFields, every qualified name from Fn and each constraint and
                ' foreign key call uses this value.
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks the field up by its enum name in DBFields, which builds the collection
                ' first if needed. A member without a matching DBField gives whatever the
                ' collection returns for an unknown key.
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Last_Name) gives "Last_Name", and Fn(Fields.Last_Name, True)
                ' gives TableName followed by ".Last_Name".
                Dim name As String = WhichField.ToString
                If IncludeTableInName Then
                    name = String.Concat(TableName, ".", name)
                End If
                Return name
            End Get
        End Property

        ''' <summary>
        ''' returns 'WhichField1 Operator Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The left side is always table-qualified. The operator and value are joined with no
            ' added spaces or quoting, so SQLJoin(Fields.GUID, " = ", "@id") yields "<table>.GUID
            ' = @id" only because the operator carries its own spaces.
            Dim string1 As String = Me.Fn(WhichField, True)

            Return String.Concat(string1, [Operator], Value)
        End Function

#End Region

    End Class
End Namespace
