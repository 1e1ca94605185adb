' Describes four tables of user data to a schema-building framework: a lookup of user identity and
' certificate details, and three association tables that tie a user GUID to a site, an
' organization or a profile. Each class lists its columns in GetFields and caches them in
' m_DbFields through the lazy DBFields property. Column names come from each class's Fields enum,
' so a member's name is its column's name. The Create methods expect a DataSet that already holds
' the class's table under TableName, and add unique keys and relations to it. Each association
' table points its UserGUID column at UserLookup through UserLookup.GUIDRelationship, so
' UserLookup is the user reference shared by the other three.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

  Partial Public Class UserLookup
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    'Important Note: This is bool-adherant. Orig value as of 4.0SP4: 5 me

    Public Enum UserType As Byte
      ''' <summary>
      ''' Each role is a single bit so roles can be OR'ed into one Byte, for example Staff Or SysAd
      ''' is 1 + 16 = 17. NotSet has no bits set and matches the zero default that GetFields gives
      ''' User_Type.
      ''' </summary>
      NotSet = 0
      Staff = 1 'Staff Value
      SARC = 2 'This is a SARC user
      Client = 4 'This is a client user.
      SVP = 8 'SARC VIP User
      SysAd = 16 'Admin
      Helpdesk = 32
      AppSupport = 64
      ''' <summary>
      ''' AllUsers is 255, every bit of the Byte, so a mask test against it matches any of the seven
      ''' roles above and also the top bit, which no role uses.
      ''' </summary>
      AllUsers = Byte.MaxValue
    End Enum

    ''' <summary>
    ''' Login methods are single-bit flags covering all eight bits of a Byte, so several can be
    ''' stored together, for example Windows Or CAC is 1 + 4 = 5. No member has the value 0, which
    ''' is the default GetFields gives Login_Type.
    ''' </summary>
    Public Enum LoginType As Byte
      'Important Note: This is bool-adherant. Orig value as of 4.0SP4: 73
      Windows = 1
      Password = 2
      CAC = 4
      LDAP = 8
      Web = 16
      [API] = 32
      AllPermitted = 64
      ''' <summary>
      ''' Disabled is the top bit, so a value that combines it with other bits, such as 128 Or 2 =
      ''' 130, still tests true for Disabled.
      ''' </summary>
      Disabled = 128
    End Enum

    ''' <summary>
    ''' Builds new metadata on each call rather than caching it. The three custom relationships
    ''' match this table's GUID to the GUID column of User_Main, UserCertificate and SubscriberMain,
    ''' so rows are joined to those tables by equal GUID values. The display fields are added in the
    ''' order first name, last name, email address, user name.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New MetaSchemaProperties
      With GetMetaProperties
        .ActionClass.Add("Users")
        .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.GUID), "User_Main", User.Fields.GUID.ToString))
        .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.GUID), "UserCertificate", UserCertificate.Fields.GUID.ToString))
        .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.GUID), "SubscriberMain", SubscriberMain.Fields.GUID.ToString))

        .PrimaryDisplayFieldList.Add(Fn(Fields.First_Name))
        .PrimaryDisplayFieldList.Add(Fn(Fields.Last_Name))
        .PrimaryDisplayFieldList.Add(Fn(Fields.Email_Address))
        .PrimaryDisplayFieldList.Add(Fn(Fields.User_Name))


      End With

    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        TableName = TblName
      End Get
    End Property
    ''' <summary>
    ''' Adds the columns in the same order as the Fields enum, each named by that member's ToString.
    ''' The new collection is stored in m_DbFields here as well as returned, so calling this
    ''' directly replaces any cached collection. Every string column allows 255 characters except
    ''' Certificate_EDIPI, which allows 10.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , , , , , , False))
        ' User_Type and Login_Type are stored as Byte so the flag enums above fit. The
        ' EnumDropdownManagerClass argument ties each column to its enum type.
        .Add(New DBField(TableName, Fields.User_Type.ToString, True, GetType(System.Byte), , DbFieldDefault.Zero, , , , "Identifies the type of user.", False, _
                         New DBField.EnumDropdownManagerClass(Of UserType)))
        .Add(New DBField(TableName, Fields.Login_Type.ToString, True, GetType(System.Byte), , DbFieldDefault.Zero, , , , "Identifies the type of login.", False, _
                         New DBField.EnumDropdownManagerClass(Of UserLookup.LoginType)))
        .Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(System.String), 255, , , , , "Provides the Name of the current user."))
        .Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(System.String), 255, , , , , "Provides the First Name of the current user."))

        .Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(System.String), 255, , , , , "Provides the Last Name of the current user."))
        .Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(System.String), 255, , , , , "Provides the E-mail address of the current user."))


        .Add(New DBField(TableName, Fields.Phone_Number.ToString, False, GetType(System.String), 255, , , , , "Provides the Telephone number of the current user."))
        .Add(New DBField(TableName, Fields.Alt_Phone_Number.ToString, False, GetType(System.String), 255, , , , , "Provides the Alternate telephone number for the current user."))
        .Add(New DBField(TableName, Fields.Fax_Phone_Number.ToString, False, GetType(System.String), 255, , , , , "Provides the Fax number for the current user."))

        .Add(New DBField(TableName, Fields.Operator_Number.ToString, False, GetType(System.String), 255, , , , , "Operator Number associated with the CAIRS user."))
        .Add(New DBField(TableName, Fields.User_Job_Title.ToString, False, GetType(System.String), 255, , , , , "The job title of this user."))


        .Add(New DBField(TableName, Fields.Certificate_Serial_Number.ToString, False, GetType(System.String), 255, , , , , "The Serial Number field from the certificate."))
        .Add(New DBField(TableName, Fields.Certificate_EDIPI.ToString, False, GetType(System.String), 10, , , , , "The Electronic Data Interchange Personal Identifier number.  This is the number that the DoD uses to uniquely identify users.  This number is the last 10 digits of the CN in the subject field of the users' certificate."))
        .Add(New DBField(TableName, Fields.CertificateBytes.ToString, True, GetType(System.Data.SqlTypes.SqlBinary), , , , , , "The actual certificate.  This information can be compared to an incoming certificate to verify a match."))


      End With
      Return m_DbFields
    End Function
    ''' <summary>
    ''' The first read builds the columns through GetFields, and later reads return the same
    ''' collection. DBFieldItem, and Fn in the association classes, depend on this.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    ''' <summary>
    ''' dsNew must already contain this table under TableName. Only the GUID column is given a
    ''' unique constraint, so every other column, including User_Name, may repeat.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
    End Sub
    ''' <summary>
    ''' No relations or indexes are added to this table here. Its links appear in GetMetaProperties
    ''' and in the GUIDRelationship that the other classes use.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Member names become column names through ToString, and GetFields adds the columns in this
    ''' order, so renaming a member renames its column.
    ''' </summary>
    Public Enum Fields
      GUID
      User_Type
      Login_Type
      User_Name
      First_Name
      Last_Name
      Email_Address
      Phone_Number
      Alt_Phone_Number
      Fax_Phone_Number
      Operator_Number
      User_Job_Title
      Certificate_Serial_Number
      Certificate_EDIPI
      CertificateBytes
    End Enum
    ''' <summary>
    ''' This is the default property, so instance(Fields.X) returns that column's DBField. The
    ''' lookup is by enum name and builds DBFields on first use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' Builds the name straight from the enum without touching DBFields. With IncludeTableInName
    ''' set to True the name is qualified, so Fn(Fields.GUID, True) gives TableName followed by
    ''' ".GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = WhichField.ToString
        If IncludeTableInName Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Provides a way to reference user information even after a user is deleted.  Unlike the User_Main table, this User Lookup record does not grant any permissions within the system and allows duplicates of anything but the GUID so that the same user could be added back later.  This also makes it possible to delete a User_Main record."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Creates a throwaway UserLookup only to read its table name and GUID column. It then passes
    ''' p_TableToRelate, p_GUIDFieldToRelate and that GUID column to ADOMod.CreateForeignKey with
    ''' the caller's delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
      Dim userLook As New UserLookup
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, userLook.TableName, p_GUIDFieldToRelate, userLook.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a relationship keyed on this table's GUID with User_Name as its listed field. The
    ''' association tables below pass it to their UserGUID fields. In Visual Basic a Nothing string
    ''' compares equal to String.Empty, so both the default argument and an empty string leave
    ''' CustomTranslatedFieldName unset.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal customTranslatedFieldName As String = Nothing) As DBField.SchemaRelationship
      Dim us As New UserLookup
      Dim SchemaRel As New DBField.SchemaRelationship(us, Fields.GUID.ToString, {Fields.User_Name.ToString})
      If customTranslatedFieldName <> String.Empty Then
        SchemaRel.CustomTranslatedFieldName = customTranslatedFieldName
      End If
      Return SchemaRel
    End Function

  End Class


  Partial Public Class UserSiteAssociation
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

    ''' <summary>
    ''' Tags the table with both the Users and Site action classes. No relationships or display
    ''' fields are declared here.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New MetaSchemaProperties
      With GetMetaProperties
        .ActionClass.Add("Users")
        .ActionClass.Add("Site")

      End With
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
      Get
        TableName = TblName
      End Get
    End Property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Enum Fields
      GUID
      UserGUID
      SiteGUID
    End Enum
    ''' <summary>
    ''' Unlike UserLookup.Fn, this reads PermName from the DBField, so a call builds the field
    ''' collection if needed. Fn(Fields.SiteGUID, True) gives TableName, a dot, then that field's
    ''' PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = Me(WhichField).PermName
        If IncludeTableInName Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property
    ''' <summary>
    ''' GUID gets a NewID default, so a new row need not supply one. UserGUID and SiteGUID carry
    ''' relationships to UserLookup and Site.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
        .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , UserLookup.GUIDRelationship))
        .Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , , Site.GUIDRelationship(, False), , , "Identifies the Site to associate to the user."))
      End With
      Return m_DbFields
    End Function
    ''' <summary>
    ''' Only SiteGUID is related here, with Rule.None for both delete and update, so the DataSet
    ''' does not carry site row changes into these rows. UserGUID is tied to UserLookup only through
    ''' its field relationship.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Site.RelateToSiteGuid(dsNew, Me.TableName, Fn(Fields.SiteGUID, False), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' There are two unique keys: one on GUID, and one on the UserGUID and SiteGUID pair. A user
    ''' may be linked to many sites but to each site once, and a second row that repeats a pair
    ''' breaks the key.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.UserGUID), Fn(Fields.SiteGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' For the site-association interface, the record is the user. These two properties return the
    ''' raw enum names, not the PermName that Fn reads.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
      Get
        Return Fields.UserGUID.ToString
      End Get
    End Property

    Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
      Get
        Return Fields.SiteGUID.ToString
      End Get
    End Property

    ''' <summary>
    ''' Hidden from users, unlike UserLookup.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Establishes an association between a user and a site"
      End Get
    End Property

  End Class


  Partial Public Class UserOrgAssociation
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema

    ''' <summary>
    ''' Tags the table with the Users and Organization action classes.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New MetaSchemaProperties
      With GetMetaProperties
        .ActionClass.Add("Users")
        .ActionClass.Add("Organization")

      End With
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.TableName
      Get
        TableName = TblName
      End Get
    End Property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Public Enum Fields
      GUID
      UserGUID
      OrgGUID
    End Enum
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Goes through the DBField's PermName, the same way as the site table's Fn.
        Fn = Me(WhichField).PermName
        If IncludeTableInName Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property
    ''' <summary>
    ''' Has the same shape as the site table, with OrgGUID related through OrgData.GUIDRelationship.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
        .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , UserLookup.GUIDRelationship))
        .Add(New DBField(TableName, Fields.OrgGUID.ToString, True, GetType(System.Guid), , , OrgData.GUIDRelationship(), , , "Identifies the Org to associate to the user."))
      End With
      Return m_DbFields
    End Function
    ''' <summary>
    ''' Uses Rule.Cascade for both delete and update. Deleting an organization row in the DataSet
    ''' removes its association rows, and changing that organization's GUID rewrites OrgGUID here.
    ''' The site table above uses Rule.None instead.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrgGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub
    ''' <summary>
    ''' The UserGUID and OrgGUID pair is unique, so a user can be linked to each organization only
    ''' once.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.UserGUID), Fn(Fields.OrgGUID))

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Both properties return raw enum names: OrgGUID for the organization column and UserGUID for
    ''' the record column.
    ''' </summary>
    Public ReadOnly Property OrganizationGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.OrganizationGuidFieldName
      Get
        Return Fields.OrgGUID.ToString
      End Get
    End Property
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.RecordGuidFieldName
      Get
        Return Fields.UserGUID.ToString
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Establishes an association between a user and an organization"
      End Get
    End Property

  End Class


  Partial Public Class UserProfileAssociation
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Only the Users action class is set. No relationships or display fields are declared.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      GetMetaProperties = New MetaSchemaProperties
      With GetMetaProperties
        .ActionClass.Add("Users")

      End With


    End Function


    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        TableName = TblName
      End Get
    End Property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get

        Return DBFields(WhichField.ToString)
      End Get
    End Property
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' ProfileGUID comes before UserGUID here, unlike in the other association tables, and
    ''' GetFields follows this order.
    ''' </summary>
    Public Enum Fields
      GUID
      ProfileGUID
      UserGUID
      PrecedenceLevel
    End Enum
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = Me(WhichField).PermName
        If IncludeTableInName Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property


    ''' <summary>
    ''' Joins the qualified column name, the operator and the value with no spaces or quoting added.
    ''' SQLJoin(Fields.UserGUID, "=", "X.GUID") gives TableName, a dot, the UserGUID PermName, then
    ''' "=X.GUID". Value is placed as given, so the caller supplies any quotes.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value

    End Function

    ''' <summary>
    ''' PrecedenceLevel is an Int32 and, unlike GUID, is given no default here.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
        .Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(System.Guid), , , Profile.GUIDRelationship))
        .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , UserLookup.GUIDRelationship, , , "Identifies the User for the Association with the Profile."))
        .Add(New DBField(TableName, Fields.PrecedenceLevel.ToString, True, GetType(System.Int32), , , , , , "Provides the Precedence Level for the User Profile Association."))


      End With
      Return m_DbFields
    End Function
    ''' <summary>
    ''' ProfileGUID is related to Profile with Rule.None for both delete and update. UserGUID gets
    ''' no relation here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Profile.RelateToProfileGUID(dsNew, Me.TableName, Fn(Fields.ProfileGUID, False), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' The ProfileGUID and UserGUID pair is unique. One user may hold several profiles, but each
    ''' profile only once.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.ProfileGUID), Fn(Fields.UserGUID))

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Establishes an Association between the User and their Profile.  Also provides a presedence level for the User Profile."
      End Get
    End Property

  End Class


End Namespace
