' Defines the in-memory database schema for three related tables: set buttons, set ownership and
' set installation dates. Each abstract base lists its columns, puts a unique constraint on GUID,
' and adds foreign keys and non-unique indexes to a DataSet. Each Proposed subclass supplies the
' table name, a description and the trailing version stamp column. DBFields builds the column
' collection once through GetFields and caches it in m_DbFields. The DataSet passed to the
' constraint and index methods must already hold a table named TableName. The button schema links
' to its related tables, including ownership and installation, by calling their RelateToGUID
' through the Schema* properties.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Data.CommandType
Imports System.Data.SqlClient.SqlParameter
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Cairs.Models

Namespace Schema
#Region "Set Button Schema (Full Implementation)"
    Partial Public MustInherit Class SetButtonBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Tags the button schema with the single action class "SetManagement". A new
        ''' MetaSchemaProperties is built on every call, so a caller that changes the returned
        ''' object does not affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProp As New Meta.DBSchema.MetaSchemaProperties
            MetaProp.ActionClass.Add("SetManagement")
            Return MetaProp
        End Function

        ''' <summary>
        ''' All three schemas here report the category "SetDevice", including the installation
        ''' schema, whose action class differs.
        ''' </summary>
        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>
        ''' Builds the columns in a fixed order: GUID, then the eight related-record GUID columns,
        ''' then the two byte columns, and the version stamp last. The method assigns m_DbFields
        ''' itself as well as returning it. The third DBField argument is True for GUID,
        ''' SetDeviceGUID, SetMainGUID, Button_Number and Button_Type, and False for the other six
        ''' link columns.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, [Fields].GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, [Fields].SetDeviceGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the Physical Set Device that this button is related to."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetMainGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the set virtual information related to this button."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetDirectoryGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the directory listing and related switch information associated with this button."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetAssignedConnectivityGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the related assigned connectivity record that relates to this button."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetFeatureGroupGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the group of features that relate to this button."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetClassCodeGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the class codes (class of service, class of restriction, and line class code) that relate to this button."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetOwnershipGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies a set or number owner."))
            m_DbFields.Add(New DBField(TableName, [Fields].SetInstallationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Determines when the button will be installed, changed, and deleted in the set."))
            ' Button_Number is a System.Byte, so it holds only values from 0 to 255.
            m_DbFields.Add(New DBField(TableName, [Fields].Button_Number.ToString, True, GetType(System.Byte), , DbFieldDefault.DefaultEmpty, , , , "Provides the Button Number."))

            'Button Type is a custom dropdown field
            Dim btnTypeField As New DBField(TableName, [Fields].Button_Type.ToString, True, GetType(System.Byte), , _
                DbFieldDefault.DefaultEmpty, , , , "Indicates whether the button is a standard key, softkey, addon, or other key type.")
            ' Button_Type takes its dropdown choices from SetTypeButton and gets no foreign key,
            ' which is why it is built on its own before being added.
            btnTypeField.DropdownManager = SetTypeButton.DropdownManagerForButtonType()
            m_DbFields.Add(btnTypeField)
            ' The version stamp column has no Fields member, so neither DBFieldItem nor Fn can
            ' name it.
            m_DbFields.Add(CreateVersionStampField())

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the collection on first read and returns the same cached instance afterwards.
        ''' TableName must already be valid by then, because every DBField is created with it.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds a unique constraint on this table's GUID column in the given DataSet. The table is
        ''' looked up by TableName, so it must already exist there.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Links each of the eight reference columns to its related table's GUID column by calling
        ''' that schema's RelateToGUID with this table and column. Rule.None for delete and update
        ''' means no cascading action on button rows. The related tables must already be in dsNew,
        ''' and every Schema* property must return an instance. Button_Number and Button_Type get no
        ''' link.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SchemaDeviceBase.RelateToGUID(dsNew, TableName, Fn([Fields].SetDeviceGUID), Rule.None, Rule.None)
            SchemaMainBase.RelateToGUID(dsNew, TableName, Fn([Fields].SetMainGUID), Rule.None, Rule.None)
            SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn([Fields].SetDirectoryGUID), Rule.None, Rule.None)
            ' This is the only one of the eight links that goes through
            ' Assignment.RelateToAssignmentGUID instead of an abstract schema property.
            Assignment.RelateToAssignmentGUID(dsNew, TableName, Fn([Fields].SetAssignedConnectivityGUID), Rule.None, Rule.None)
            SchemaFeatureGroup.RelateToGUID(dsNew, TableName, Fn([Fields].SetFeatureGroupGUID), Rule.None, Rule.None)
            SchemaClassOfService.RelateToGUID(dsNew, TableName, Fn([Fields].SetClassCodeGUID), Rule.None, Rule.None)
            SchemaOwnership.RelateToGUID(dsNew, TableName, Fn([Fields].SetOwnershipGUID), Rule.None, Rule.None)
            SchemaInstallation.RelateToGUID(dsNew, TableName, Fn([Fields].SetInstallationGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Adds one single-column non-unique index on each of the eight columns linked in
        ''' CreateForeignKeyConstraints. GUID already has its unique constraint, and the two byte
        ''' columns are left unindexed.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetDeviceGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetMainGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetDirectoryGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetAssignedConnectivityGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetFeatureGroupGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetClassCodeGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetOwnershipGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SetInstallationGUID)})
        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.Button_Type) returns that column's DBField. It looks
        ''' the column up by the enum member's text, which works because GetFields names every
        ''' column with Fields.X.ToString.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As [Fields]) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member's text, optionally prefixed with the table name. For example,
        ''' Fn(Fields.SetMainGUID, True) gives TableName &amp; ".SetMainGUID". It never reads
        ''' DBFields, so it works before the column collection is built.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As [Fields], Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As [Fields], ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Always True for this schema.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Called by other schemas to link their column p_GUIDFieldToRelate in table
        ''' p_TableToRelate to this table's GUID column. The delete and update rules pass straight
        ''' through, so the caller chooses them.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn([Fields].GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Member names double as column names through Fn and DBFieldItem, so renaming a member
        ''' renames the column. The order matches the order of the columns in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            SetDeviceGUID
            SetMainGUID
            SetDirectoryGUID
            SetAssignedConnectivityGUID
            SetFeatureGroupGUID
            SetClassCodeGUID
            SetOwnershipGUID
            SetInstallationGUID
            Button_Number
            Button_Type
        End Enum
        ''' <summary>
        ''' These related schemas are used here only by CreateForeignKeyConstraints. A subclass
        ''' returning Nothing makes that method throw a NullReferenceException.
        ''' </summary>
        Public MustOverride ReadOnly Property SchemaDeviceBase() As SetDeviceBase
        Public MustOverride ReadOnly Property SchemaMainBase() As SetMainBase
        Public MustOverride ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
        Public MustOverride ReadOnly Property SchemaFeatureGroup() As SetFeatureGroupBase
        Public MustOverride ReadOnly Property SchemaClassOfService() As SetClassCodeBase
        Public MustOverride ReadOnly Property SchemaOwnership() As SetOwnershipBase
        Public MustOverride ReadOnly Property SchemaInstallation() As SetInstallationBase
        ''' <summary>
        ''' TableName feeds every DBField, the constraint, the indexes and the Fn prefix, so a
        ''' subclass must return the same name on every call.
        ''' </summary>
        Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description As String
        ''' <summary>
        ''' Lets each subclass decide how the version stamp column is built; GetFields calls it
        ''' last.
        ''' </summary>
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetButtonProposed
        Inherits SetButtonBase
        ''' <summary>
        ''' The related schema instances are created once in the constructor and returned unchanged
        ''' by the Schema* overrides.
        ''' </summary>
        Private m_schClassCode As SetClassCodeBase
        Private m_schDevice As SetDeviceBase
        Private m_schFeatureGroup As SetFeatureGroupBase
        Private m_schInstall As SetInstallationBase
        Private m_schLine As SetDirectoryLineBase
        Private m_schMain As SetMainBase
        Private m_schOwner As SetOwnershipBase

        ''' <summary>
        ''' Builds all seven related schemas up front, so none of the Schema* overrides returns
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            InitializeRelatedSchema()
        End Sub

        ''' <summary>
        ''' Every related schema is a new Proposed instance owned by this button schema. The foreign
        ''' keys therefore point at the GUID columns of the tables those Proposed schemas name.
        ''' </summary>
        Private Sub InitializeRelatedSchema()
            m_schMain = New SetMainProposed
            m_schDevice = New SetDeviceProposed
            m_schLine = New SetDirectoryLineProposed
            m_schFeatureGroup = New SetFeatureGroupProposed
            m_schClassCode = New SetClassCodeProposed
            m_schOwner = New SetOwnershipProposed
            m_schInstall = New SetInstallationProposed
        End Sub

        Public Overrides ReadOnly Property SchemaDeviceBase() As SetDeviceBase
            Get
                Return m_schDevice
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaMainBase() As SetMainBase
            Get
                Return m_schMain
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
            Get
                Return m_schLine
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaFeatureGroup() As SetFeatureGroupBase
            Get
                Return m_schFeatureGroup
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaClassOfService() As SetClassCodeBase
            Get
                Return m_schClassCode
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaOwnership() As SetOwnershipBase
            Get
                Return m_schOwner
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaInstallation() As SetInstallationBase
            Get
                Return m_schInstall
            End Get
        End Property

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return "Buttons related to a Set Device.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        ''' <summary>
        ''' Uses the shared VersionStamp definition bound to this table's name, so the column
        ''' belongs to TableName like the others.
        ''' </summary>
        Protected Overrides Function CreateVersionStampField() As DBField
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function
    End Class
#End Region

#Region "Set Ownership Schema (Full Implementation)"
    Partial Public MustInherit Class SetOwnershipBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Uses the same "SetManagement" action class as the button schema, again built fresh on
        ''' each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProp As New Meta.DBSchema.MetaSchemaProperties
            MetaProp.ActionClass.Add("SetManagement")
            Return MetaProp
        End Function

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>
        ''' The GUID column gets Site.GUIDRelationship(Nothing, False) as its seventh argument and
        ''' no DefaultEmpty or description, unlike the four link columns after it. Among those link
        ''' columns, only OwnerSiteGUID passes True as the third argument. The version stamp column
        ''' is appended last.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, [Fields].GUID.ToString, True, GetType(System.Guid), , , Site.GUIDRelationship(Nothing, False)))
            m_DbFields.Add(New DBField(TableName, [Fields].OwnerSiteGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the site that owns this record."))
            m_DbFields.Add(New DBField(TableName, [Fields].OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the Organization."))
            m_DbFields.Add(New DBField(TableName, [Fields].SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the subscriber responsible for the selected set."))
            m_DbFields.Add(New DBField(TableName, [Fields].TCOGUID.ToString, False, GetType(Guid), , DbFieldDefault.DefaultEmpty, , , , "Identifies the TCO responsible for the selected set."))
            m_DbFields.Add(CreateVersionStampField())

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the collection once, just as the button schema does, and reuses it afterwards.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds a unique constraint on GUID, which lets the button table's SetOwnershipGUID links
        ''' target this column.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Links the four columns to outside tables through their own Relate members instead of
        ''' schema properties, so this class needs no related schema fields. Rule.None again means
        ''' no cascading action when a referenced row is deleted or changed.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.OwnerSiteGUID), Rule.None, Rule.None)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)
            TCOMain.RelateToTCOGuid(dsNew, TableName, Fn([Fields].TCOGUID), Rule.None, Rule.None)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Adds one non-unique index per column linked in CreateForeignKeyConstraints, covering all
        ''' four.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OwnerSiteGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrganizationGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].SubscriberGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn([Fields].TCOGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As [Fields]) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum text, as in the button schema; this class has no SQLJoin.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As [Fields], Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' SetButtonBase.CreateForeignKeyConstraints reaches this through SchemaOwnership to link
        ''' SetOwnershipGUID to this GUID column.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn([Fields].GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Enum Fields
            GUID
            OwnerSiteGUID
            OrganizationGUID
            SubscriberGUID
            TCOGUID
        End Enum
        Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetOwnershipProposed
        Inherits SetOwnershipBase

        ''' <summary>
        ''' Nothing to set up, because this schema holds no related schema instances.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return "Switch Class Codes that relate to entire sets or directory lines through set buttons." & _
                    "Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function
    End Class
#End Region

#Region "Set Installation Schema (Full Implementation)"
    Partial Public MustInherit Class SetInstallationBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Uses the action class "Switch", unlike the "SetManagement" used by the other two
        ''' schemas.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProp As New Meta.DBSchema.MetaSchemaProperties
            MetaProp.ActionClass.Add("Switch")
            Return MetaProp
        End Function

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>
        ''' Adds three DateTime columns with DefaultEmpty, each with a False third argument; only
        ''' GUID gets True. The version stamp column is appended last.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, [Fields].GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, [Fields].Install_Date.ToString, False, GetType(DateTime), , DbFieldDefault.DefaultEmpty, , , , "The desired install date for a set.  This will affect script scheduling."))
            m_DbFields.Add(New DBField(TableName, [Fields].Delete_Date.ToString, False, GetType(DateTime), , DbFieldDefault.DefaultEmpty, , , , "The desired delete date for a set.  This will affect script scheduling."))
            m_DbFields.Add(New DBField(TableName, [Fields].Change_Date.ToString, False, GetType(DateTime), , DbFieldDefault.DefaultEmpty, , , , "The desired change date for a set.  This will affect script scheduling."))
            m_DbFields.Add(CreateVersionStampField())

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds a unique constraint on GUID, the column that SetInstallationGUID links point to.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' This table creates no outgoing links. In this file it is only the target of the button
        ''' table's SetInstallationGUID link, made through RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary>
        ''' Creates no indexes beyond the unique GUID constraint.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As [Fields]) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other two Fn properties, this one reads PermName from the column's DBField
        ''' instead of using the enum text. Any call, including those from CreateTableConstraints
        ''' and RelateToGUID, therefore builds the column collection through DBFields first.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As [Fields], Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property
        ''' <summary>
        ''' Concatenates like the button schema's SQLJoin, but the column part comes from PermName.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As [Fields], ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Because Fn goes through DBFieldItem, linking another table to this one builds this
        ''' schema's column collection if it is not cached yet.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn([Fields].GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Enum Fields
            GUID
            Install_Date
            Delete_Date
            Change_Date
        End Enum
        Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetInstallationProposed
        Inherits SetInstallationBase

        ''' <summary>
        ''' Nothing to set up; the table name and version stamp column come from the overrides.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return "General Information related to the Set.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        ''' <summary>
        ''' Uses the same shared VersionStamp definition as the other Proposed classes, bound to
        ''' this table's name.
        ''' </summary>
        Protected Overrides Function CreateVersionStampField() As DBField
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function
    End Class
#End Region

End Namespace
