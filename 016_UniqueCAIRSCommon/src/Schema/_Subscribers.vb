' Describes four tables (commanding officers, supervising managers, and the two tables that tie a
' supervising manager to organizations and to sites) as field lists and DataSet constraints for
' the shared schema code. Each class builds its DBFieldCollection lazily on first read of
' DBFields. It maps its Fields enum to permanent column names through DBFieldItem and Fn. It adds
' unique constraints, foreign keys and indexes to a DataSet that must already hold its table. The
' two association classes link to SupervisingManager through its shared RelateToGUID, and
' SupervisingManager links to SubscriberMain. The association classes also expose their column
' names through organization and site association interfaces.
Imports System.Data.SqlClient
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DataUtilities
Imports Unique.Utilities.DBField

Namespace Schema
Partial Public Class CommandingOfficer
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsDatabaseSchema

    ''' <summary>
    ''' Each member's ToString is the name its DBField is registered under in GetFields, which is
    ''' how DBFieldItem finds it. A member added here without a matching field in GetFields cannot
    ''' be looked up.
    ''' </summary>
    Public Enum Fields
        GUID
        Commanding_Officer
        EMail_Address
        AddressGUID
    End Enum

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, tagged only with the Subscribers action
    ''' class; nothing is cached between calls.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties

        'add subscriber action properties to commanding officer
        msp.ActionClass.Add("Subscribers")

        Return msp
    End Function

    ''' <summary>
    ''' Every DBField, constraint and foreign key in this class takes its table name from here, so
    ''' they all move together if TblName changes.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Creates a new collection, stores it in m_DbFields and also returns it, so DBFields ends up
    ''' holding the same object either way. A second call would swap in fresh DBField objects,
    ''' leaving callers with the old ones.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' GUID uses the short constructor with only table, name, flag and type; the other fields
        ' add a default and a description.
        m_DbFields.Add(New DBField(TableName,
                                    Fields.GUID.ToString,
                                    True,
                                    GetType(Guid)))

        ' Commanding_Officer has a blank default and is also made unique in
        ' CreateTableConstraints, so two rows cannot carry the same officer text.
        m_DbFields.Add(New DBField(TableName,
                                    Fields.Commanding_Officer.ToString,
                                    True,
                                    GetType(String),
                                    50,
                                    DbFieldDefault.BlankAsDefault, , , ,
                                    "This is the name of the commanding officer or other information to identify who the commanding officer is.",
                                    False, ,
                                    False))

        ' EMail_Address leaves empty the argument that Commanding_Officer sets to 50. It is in no
        ' unique constraint, so several officers may share one address.
        m_DbFields.Add(New DBField(TableName,
                                    Fields.EMail_Address.ToString,
                                    True,
                                    GetType(String),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "This is the EMail Address of the commanding officer.",
                                    False, ,
                                    False))

        ' AddressGUID is the only field in this class passed False as the third argument. Its link
        ' to Address is made in CreateForeignKeyConstraints, not through a relationship argument.
        m_DbFields.Add(New DBField(TableName,
                                    Fields.AddressGUID.ToString,
                                    False,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "This is a reference to the commanding officer's mailing address.",
                                    False, ,
                                    False))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the list on first read and returns the same collection afterwards. DBFieldItem, Fn,
    ''' SQLJoin and the constraint methods all read through here, so they share one set of DBField
    ''' objects per instance.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' dsNew.Tables(TableName) finds the table by name, so the table must already be in dsNew
    ''' before this runs. GUID and Commanding_Officer get two separate single-column unique
    ''' constraints rather than one combined one.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Commanding_Officer)})
    End Sub

    ''' <summary>
    ''' Both rules are passed as None, so no delete or update rule is requested for the Address
    ''' link.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Relates the AddressGUID field in the CommandingOfficer table to the 
        'GUID field in the Address table.
        Address.RelateToAddressGuid(dsNew, TableName, Fn(CommandingOfficer.Fields.AddressGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Empty body: this table defines no extra indexes.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes  'This routine is only called by the server

    End Sub

    ''' <summary>
    ''' Default property, so schema(CommandingOfficer.Fields.GUID) returns the DBField; the lookup
    ''' key is the enum name.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName and, when asked, prefixes the table. With table T and PermName
    ''' P, Fn(x) gives P and Fn(x, True) gives T.P, by plain concatenation with no brackets or
    ''' quoting.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields,
                        Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' Builds table-qualified field, Operator, then Value. Value is appended exactly as given, so it
    ''' must already be a column reference or a formatted SQL literal.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Operator is inserted with no padding. For table T and PermName P, SQLJoin(Fields.GUID,
        ' "=", "X.ID") gives T.P=X.ID, so any spaces must be part of Operator.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Keeps track of information related to commanding officers."
        End Get
    End Property

    ''' <summary>
    ''' Always True for this table, while both association tables return False.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Shared, so it builds a throwaway CommandingOfficer only to read TableName and the GUID
    ''' PermName. p_FieldToRelate names the referencing column in p_TableToRelate, which is tied to
    ''' CommandingOfficer.GUID. Both rules default to None when omitted.
    ''' </summary>
    Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet,
                                   ByVal p_TableToRelate As String,
                                   ByVal p_FieldToRelate As String,
                                   Optional ByVal DeleteRule As Data.Rule = Data.Rule.None,
                                   Optional ByVal UpdateRule As Data.Rule = Data.Rule.None)
        Dim dfCommandingOfficerSchema As New CommandingOfficer
        CreateForeignKey(p_dsNew,
                         p_TableToRelate,
                         dfCommandingOfficerSchema.TableName,
                         p_FieldToRelate,
                         dfCommandingOfficerSchema.Fn(CommandingOfficer.Fields.GUID),
                         DeleteRule,
                         "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Produces a relationship naming this schema, the GUID PermName as key and a one-element array
    ''' with the Commanding_Officer PermName, all read through Fn.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim dfCommandingOfficer As New CommandingOfficer
        Return New DBField.SchemaRelationship(dfCommandingOfficer, dfCommandingOfficer.Fn(CommandingOfficer.Fields.GUID), {dfCommandingOfficer.Fn(CommandingOfficer.Fields.Commanding_Officer)})
    End Function
End Class

Partial Public Class SupervisingManager
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsDatabaseSchema

    ''' <summary>
    ''' Names double as the field names registered in GetFields; the four Limit_ members are Boolean
    ''' columns.
    ''' </summary>
    Public Enum Fields
        GUID
        Supervising_Manager_Name
        SubscriberGUID
        Limit_By_Site
        Limit_By_Organization
        Limit_By_Account
        Limit_Billing_Detail_By_Organization
    End Enum

    ''' <summary>
    ''' Same pattern as CommandingOfficer: a fresh MetaSchemaProperties tagged only with
    ''' Subscribers.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties

        'add subscriber action properties to supervising manager
        msp.ActionClass.Add("Subscribers")

        Return msp
    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Fills and returns m_DbFields. The string and Guid fields use BlankAsDefault, while the four
    ''' Boolean limit flags use DbFieldDefault.Null.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.GUID.ToString,
                                    True,
                                    GetType(Guid)))

        ' Supervising_Manager_Name gets 60 where the commanding officer name gets 50. It is made
        ' unique in CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.Supervising_Manager_Name.ToString,
                                    True,
                                    GetType(String),
                                    60,
                                    DbFieldDefault.BlankAsDefault, , , ,
                                    "The name of the supervising manager.",
                                    False, ,
                                    False))

        ' SubscriberGUID is the only field in this document given a relationship argument, built
        ' by SubscriberMain.GUIDRelationship("Related_Subscriber"). The actual foreign key is
        ' still added separately in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.SubscriberGUID.ToString,
                                    True,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault,
                                    SubscriberMain.GUIDRelationship("Related_Subscriber"),
                                    , ,
                                    "The subscriber login record for this supervising manager.",
                                    False, ,
                                    False))

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.Limit_By_Site.ToString,
                                    True,
                                    GetType(Boolean),
                                    , DbFieldDefault.Null, , , ,
                                    "Determines whether or not this supervising manager is limited to viewing data only in related sites.",
                                    False, ,
                                    False))

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.Limit_By_Organization.ToString,
                                    True,
                                    GetType(Boolean),
                                    , DbFieldDefault.Null, , , ,
                                    "Determines whether or not this supervising manager is limited to viewing data only in related organizations.",
                                    False, ,
                                    False))

        ' This class only declares the flag; the account-list override described in the text is
        ' not applied anywhere in this code.
        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.Limit_By_Account.ToString,
                                    True,
                                    GetType(Boolean),
                                    , DbFieldDefault.Null, , , ,
                                    "Determines whether or not this supervising manager is limited to viewing data only in related accounts - Overrides organization limit for the account list if True.",
                                    False, ,
                                    False))

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManager.Fields.Limit_Billing_Detail_By_Organization.ToString,
                                    True,
                                    GetType(Boolean),
                                    , DbFieldDefault.Null, , , ,
                                    "Determines if billing detail information is further limited by organization.",
                                    False, ,
                                    False))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Three single-column unique constraints, so a name cannot be reused and a subscriber can be
    ''' linked to at most one supervising manager. The table must already be in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManager.Fields.GUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManager.Fields.Supervising_Manager_Name)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManager.Fields.SubscriberGUID)})
    End Sub

    ''' <summary>
    ''' Ties SubscriberGUID to SubscriberMain with None for both the delete and update rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(SupervisingManager.Fields.SubscriberGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes 'This routine is only called by the server

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Same composition as CommandingOfficer.Fn: PermName, with TableName and a dot in front when
    ''' IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields,
                        Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' Operator and Value are appended verbatim with nothing in between, so Value must already be
    ''' usable SQL text.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Supervising managers are similar to TCOs or Resource Managers in terms of what they can see in the Subscriber Portal."
        End Get
    End Property

    ''' <summary>
    ''' True here; only the association tables hide themselves.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Unlike CommandingOfficer.RelateToGuid, both rules must be passed. Both association classes
    ''' call it with Cascade for delete and update on their SupervisingManagerGUID column.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet,
                                   ByVal p_TableToRelate As String,
                                   ByVal p_GUIDFieldToRelate As String,
                                   ByVal DeleteRule As Data.Rule,
                                   ByVal UpdateRule As Data.Rule)
        Dim dfSupervisingManager As New SupervisingManager
        CreateForeignKey(p_dsNew,
                         p_TableToRelate,
                         dfSupervisingManager.TableName,
                         p_GUIDFieldToRelate,
                         dfSupervisingManager.Fn(Fields.GUID),
                         DeleteRule,
                         "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Builds the relationship from the enum names GUID and Supervising_Manager_Name. The new
    ''' instance only identifies this schema to the relationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim dfSupervisingManager As New SupervisingManager
        Return New DBField.SchemaRelationship(dfSupervisingManager, Fields.GUID.ToString, {Fields.Supervising_Manager_Name.ToString})
    End Function
End Class

Partial Public Class SupervisingManagerOrgAssoc 'allows a supervising manager to only see data in a specified set of organizations
    Implements Utilities.IClsDataDefinition
    Implements IClsDatabaseSchema
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema

    ''' <summary>
    ''' Each row pairs one supervising manager with one organization; the full set of rows for a
    ''' manager is its organization list.
    ''' </summary>
    Public Enum Fields
        GUID
        SupervisingManagerGUID
        OrgGUID
    End Enum

    ''' <summary>
    ''' Tags the schema with two action classes, Subscribers then Organization.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties

        'add subscriber action properties to SupervisingManagerOrgAssoc
        msp.ActionClass.Add("Subscribers")

        'add organization action properties to SupervisingManagerOrgAssoc
        msp.ActionClass.Add("Organization")

        Return msp
    End Function

    ''' <summary>
    ''' One property serves both interfaces, so the data definition and the organization association
    ''' always report the same table.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Both link columns are Guids with blank defaults. Their foreign keys and cascade rules come
    ''' from CreateForeignKeyConstraints, not from the field definitions.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManagerOrgAssoc.Fields.GUID.ToString,
                                    True,
                                    GetType(Guid)))

        m_DbFields.Add(New DBField(TableName,
                                   SupervisingManagerOrgAssoc.Fields.SupervisingManagerGUID.ToString,
                                    True,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "Relationship to the supervising manager.",
                                    False, ,
                                    False))

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManagerOrgAssoc.Fields.OrgGUID.ToString,
                                    True,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "Relationship to the organization.",
                                    False, ,
                                    False))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' GUID is unique alone, and SupervisingManagerGUID plus OrgGUID are unique as a pair. For
    ''' managers M1 and organizations O1, O2, the rows (M1,O1) and (M1,O2) are allowed, but a second
    ''' (M1,O1) is rejected.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManagerOrgAssoc.Fields.GUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManagerOrgAssoc.Fields.SupervisingManagerGUID),
                               Fn(SupervisingManagerOrgAssoc.Fields.OrgGUID)})
    End Sub

    ''' <summary>
    ''' Cascade is requested only on the manager side, so changes to a supervising manager carry
    ''' through to its organization rows. The organization link uses None.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SupervisingManager.RelateToGUID(dsNew, TableName, Fn(SupervisingManagerOrgAssoc.Fields.SupervisingManagerGUID), Data.Rule.Cascade, Data.Rule.Cascade)

        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(SupervisingManagerOrgAssoc.Fields.OrgGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    ''' <summary>
    ''' OrgGUID is the second column of the unique pair, so a separate non-unique index covers
    ''' lookups by organization alone.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes  'This routine is only called by the server
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(SupervisingManagerOrgAssoc.Fields.OrgGUID)})
    End Sub

    ''' <summary>
    ''' Enum-keyed default property, the same as in the other classes here.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields,
                        Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Relationship between supervising managers and organizations."
        End Get
    End Property

    ''' <summary>
    ''' False, matching the site association table and unlike the two main tables.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns the unqualified OrgGUID PermName so that code working through the interface can find
    ''' the organization column.
    ''' </summary>
    Public ReadOnly Property OrganizationGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.OrganizationGuidFieldName
        Get
            Return Fn(SupervisingManagerOrgAssoc.Fields.OrgGUID)
        End Get
    End Property

    ''' <summary>
    ''' The associated record is the supervising manager, so its GUID column is reported as the
    ''' record column.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.RecordGuidFieldName
        Get
            Return Fn(SupervisingManagerOrgAssoc.Fields.SupervisingManagerGUID)
        End Get
    End Property

End Class

Partial Public Class SupervisingManagerSiteAssoc 'allows a supervising manager to only see data in a specified set of Sites
    Implements Utilities.IClsDataDefinition
    Implements IClsDatabaseSchema
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

    ''' <summary>
    ''' Each row pairs one supervising manager with one site, mirroring the organization
    ''' association.
    ''' </summary>
    Public Enum Fields
        GUID
        SupervisingManagerGUID
        SiteGUID
    End Enum

    ''' <summary>
    ''' Tags the schema with two action classes, Subscribers then Site.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties

        'add subscriber action properties to SupervisingManagerSiteAssoc
        msp.ActionClass.Add("Subscribers")

        'add Site action properties to SupervisingManagerSiteAssoc
        msp.ActionClass.Add("Site")

        Return msp
    End Function

    ''' <summary>
    ''' One property serves both interfaces, so the data definition and the site association report
    ''' the same table.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Same shape as the organization association: two Guid link columns with blank defaults plus a
    ''' GUID key.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManagerSiteAssoc.Fields.GUID.ToString,
                                    True,
                                    GetType(Guid)))

        m_DbFields.Add(New DBField(TableName,
                                   SupervisingManagerSiteAssoc.Fields.SupervisingManagerGUID.ToString,
                                    True,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "Relationship to the supervising manager.",
                                    False, ,
                                    False))

        m_DbFields.Add(New DBField(TableName,
                                    SupervisingManagerSiteAssoc.Fields.SiteGUID.ToString,
                                    True,
                                    GetType(Guid),
                                    , DbFieldDefault.BlankAsDefault, , , ,
                                    "Relationship to the Site.",
                                    False, ,
                                    False))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The (SupervisingManagerGUID, SiteGUID) pair is unique, so a manager can list many sites but
    ''' each site only once.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManagerSiteAssoc.Fields.GUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SupervisingManagerSiteAssoc.Fields.SupervisingManagerGUID),
                               Fn(SupervisingManagerSiteAssoc.Fields.SiteGUID)})
    End Sub

    ''' <summary>
    ''' Cascade is requested only toward SupervisingManager; the site link uses None for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SupervisingManager.RelateToGUID(dsNew, TableName, Fn(SupervisingManagerSiteAssoc.Fields.SupervisingManagerGUID), Data.Rule.Cascade, Data.Rule.Cascade)

        Site.RelateToSiteGuid(dsNew, TableName, Fn(SupervisingManagerSiteAssoc.Fields.SiteGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    ''' <summary>
    ''' SiteGUID is the second column of the unique pair, so it gets its own non-unique index for
    ''' lookups by site alone.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes  'This routine is only called by the server
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(SupervisingManagerSiteAssoc.Fields.SiteGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields,
                        Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' Operator and Value are concatenated after the table-qualified name exactly as given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Relationship between supervising managers and Sites."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The supervising manager column is the record side of the site association.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
        Get
            Return Fn(SupervisingManagerSiteAssoc.Fields.SupervisingManagerGUID)
        End Get
    End Property

    ''' <summary>
    ''' Returns the unqualified SiteGUID PermName for code that works through
    ''' IClsSiteAssociationSchema.
    ''' </summary>
    Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
        Get
            Return Fn(SupervisingManagerSiteAssoc.Fields.SiteGUID)
        End Get
    End Property

End Class

End Namespace
