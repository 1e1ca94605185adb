' Defines database schema descriptions for three related tables: directory lines, their alternate
' names, and the class codes linked to sets or lines. Each abstract base class builds its column
' list once, on first access, and exposes the per-table steps of unique constraints, foreign keys
' and indexes for a caller to apply to a DataSet. Each derived Proposed class supplies the table
' name, description and version-stamp column. The alternate-name schema reaches the directory-line
' schema through SchemaDirectoryLine and calls its RelateToGUID, so the line table's GUID column
' is the key that alternate names point at.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public MustInherit Class SetDirectoryLineBase
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsBetaSchema

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with the action classes
        ''' "Switch" and "DirectoryLine"; callers get an independent object, so changes to it do not
        ''' affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p as New Unique.Meta.DBSchema.MetaSchemaProperties

            p.ActionClass.Add("Switch")
            p.ActionClass.Add("DirectoryLine")

            Return p

        End Function

        ''' <summary>
        ''' All three tables here report the same "SetDevice" category, so any grouping by category
        ''' places them together.
        ''' </summary>
        Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>Fields for this table.</summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Assigns the shared m_DbFields directly as well as returning it, so the DBFields
            ' getter and this method end up holding the same collection; calling this again would
            ' replace the cached columns with a fresh set.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' GUID is the only column marked AlwaysAutoGenerate; every other column here is
            ' InsertOnly. The column name is the enum member's name, so renaming a Fields member
            ' renames the column.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, _
                    GetType(System.Guid), 0, DbFieldDefault.AlwaysAutoGenerate, Nothing, Nothing, Nothing, _
                    Nothing, False, Nothing, False, Nothing, Nothing))

            ' AddItem returns the field it added, which lets the With block set client options on
            ' it in place.
            With m_DbFields.AddItem(New Unique.Utilities.DBField(TableName, _
                Fields.NumberPlanListingGUID.ToString, True, GetType(System.Guid), 0, _
                DbFieldDefault.InsertOnly, Nothing, Nothing, Nothing, _
                "Identifies the directory number and the number plan.", _
                False, Nothing, False, Nothing, Nothing))

                .UseSimpleDropdownInClient = True
            End With

            ' Unlike the other columns, this GUID passes False as the third argument.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.ExtraFieldGroupGUID.ToString, _
                False, GetType(System.Guid), 0, DbFieldDefault.InsertOnly, Nothing, _
                Nothing, Nothing, _
                "Keeps track of all user-defined fields for this record.", _
                False, Nothing, False, Nothing, Nothing))

            ' Stored as a Byte, so status values must fit in 0 to 255; the dropdown manager takes
            ' its choices from the SwitchInstallStatus enum type.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, _
                Fields.Switch_Install_Status.ToString, True, GetType(System.Byte), 0, _
                DbFieldDefault.InsertOnly, Nothing, Nothing, Nothing, _
                "Indicates the install status of this part of a set device in the switch.", _
                False, New DBField.DropdownManagerClass(GetType(SetDeviceDeclaration.SwitchInstallStatus)), _
                False, Nothing, Nothing))

            ' Added last, through the overridable factory, so each derived schema decides how its
            ' version-stamp column is built while the base keeps the column order fixed.
            m_DbFields.Add(CreateVersionStampField)
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily built: the first read calls GetFields, and later reads return the cached
        ''' collection. GetFields calls the overridable TableName, so the derived class must return
        ''' the right name before the first read.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The only table constraint is uniqueness on GUID; NumberPlanListingGUID is not unique, so
        ''' many lines can point at the same listing.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                           New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links NumberPlanListingGUID to the number plan listing's key with Rule.None for both
            ' delete and update, so no cascade is requested in either direction.
            NumberPlanListing.RelateToGuid(dsNew, TableName, Fn(Fields.NumberPlanListingGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on the foreign-key column, matching the relation created above.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                   New String() {Fn(Fields.NumberPlanListingGUID)})
        End Sub

        ''' <summary>
        ''' Default indexer, so callers can write schema(Fields.GUID) to get a column definition;
        ''' the lookup key is the enum member name, which reaches DBFields and so builds the
        ''' collection on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItemCommon(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Performs the same lookup as the default indexer and returns the same DBField for a given
        ''' member.
        ''' </summary>
        Public ReadOnly Property DBFieldItemButtonFeature(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>Returns the name of the given field, optionally including the table name as well.</summary>
        ''' <param name="WhichField">The field to return the name of.</param>
        ''' <param name="IncludeTableInName">If true, returns something like table.field.  If false, returns field.</param>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Enum ToString yields the member name, for example Fields.GUID becomes "GUID".
                Dim tempVar As String = WhichField.ToString
                If IncludeTableInName Then
                    ' With IncludeTableInName True, Fields.NumberPlanListingGUID becomes TableName
                    ' & ".NumberPlanListingGUID".
                    tempVar = TableName & "." & tempVar
                End If
                Return tempVar
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Always True; nothing in this class hides the table.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Called by other schemas that hold a GUID pointing at a directory line. It hands the
        ''' caller's table and column to ADOMod.CreateForeignKey together with this table's name and
        ''' GUID column, so the caller picks the delete and update rules;
        ''' SetDirectoryLineAlternateNameBase uses it with cascade rules.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, _
                ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Me.TableName, _
                p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Member names double as the physical column names through ToString, so their spelling
        ''' must match the stored schema.
        ''' </summary>
        Public Enum Fields
            GUID
            NumberPlanListingGUID
            ExtraFieldGroupGUID
            Switch_Install_Status
        End Enum
        ''' <summary>
        ''' Derived classes supply the related custom-field-group schema; the Proposed class builds
        ''' it in its constructor.
        ''' </summary>
        Public MustOverride ReadOnly Property SchemaExtraFieldGroup() As SetManagementCustomFieldGroupProposed
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        ''' <summary>
        ''' Protected factory called from GetFields; every derived class must return a field built
        ''' for its own TableName.
        ''' </summary>
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetDirectoryLineProposed
        Inherits SetDirectoryLineBase
        ''' <summary>
        ''' Owned by this instance and created once in the constructor; SchemaExtraFieldGroup
        ''' returns this same object on every read.
        ''' </summary>
        Private m_schExtraFieldGroup As SetManagementCustomFieldGroupProposed

        Public Sub New()
            'Setup lookup instantiations here because this table references other classes, and the other classes may not be initialized yet.
            InitializeRelatedSchema()
        End Sub

        ''' <summary>
        ''' Each SetDirectoryLineProposed creates its own SetManagementCustomFieldGroupProposed, so
        ''' two line schemas never share one group schema instance.
        ''' </summary>
        Private Sub InitializeRelatedSchema()
            'Get instantiate related classes here because the related classes might not exist yet when the array containing them on CDatabase is initially set.
            m_schExtraFieldGroup = New SetManagementCustomFieldGroupProposed
        End Sub

        Public Overrides ReadOnly Property SchemaExtraFieldGroup() As SetManagementCustomFieldGroupProposed
            Get
                Return m_schExtraFieldGroup
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                ' A compile-time constant, so every call returns the same text.
                Const strProposed As String = "Directory line switch record.  " & _
                        "Includes all set device data including any changes that have not " & _
                        "been sent to and updated in any switch.  If a record has been " & _
                        "deleted from cairs.net, but not from the switch, then that record " & _
                        "will not exist in this table."
                Return strProposed
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            ' Delegates to the general version-stamp definition, passing this table's name so the
            ' field is tied to this table.
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class

    Partial Public MustInherit Class SetDirectoryLineAlternateNameBase
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsBetaSchema

        ''' <summary>
        ''' Same action classes as the directory-line table, returned in a new object on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p as New Unique.Meta.DBSchema.MetaSchemaProperties

            p.ActionClass.Add("Switch")
            p.ActionClass.Add("DirectoryLine")

            Return p

        End Function

        Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>Fields for this table.</summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' As in the line schema, sets m_DbFields itself and returns it, so the cache and the
            ' result are the same collection.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, _
                    GetType(System.Guid), 0, DbFieldDefault.AlwaysAutoGenerate, Nothing, Nothing, Nothing, _
                    Nothing, False, Nothing, False, Nothing, Nothing))

            ' Holds the owning directory line's GUID; the foreign key to it is created in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, _
                Fields.SetDirectoryLineGUID.ToString, True, GetType(System.Guid), 0, _
                DbFieldDefault.InsertOnly, Nothing, Nothing, Nothing, _
                "Identifies the Set.", False, Nothing, False, Nothing, Nothing))

            ' Passes 100 as the size of this string column; combined with the line GUID it must be
            ' unique, as set in CreateTableConstraints.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, _
                Fields.Alternate_Name.ToString, True, GetType(System.String), 100, _
                DbFieldDefault.InsertOnly, Nothing, Nothing, Nothing, _
                "The alternate name for the directory line.", False, _
                Nothing, False, Nothing, Nothing))

            ' Passes 50 as the size and False as the third argument, unlike Alternate_Name.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, _
                Fields.Related_Vendor.ToString, False, GetType(System.String), 50, _
                DbFieldDefault.InsertOnly, Nothing, Nothing, Nothing, _
                "The name of the vendor that uses this alternate name, if any.  " & _
                "For example, if there are 2 alternate names for a number, then one of those names " & _
                "may be used by one vendor, and the other name is used by the other vendor.  " & _
                "This field provides a way to distiguish them.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(CreateVersionStampField)
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built on first read and cached afterwards; TableName must already resolve when this
        ''' runs.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                          New String() {Fn(Fields.GUID)})
            ' Composite uniqueness: one line cannot hold the same alternate name twice, but two
            ' lines may share a name. Line A with "X" plus line B with "X" is accepted; a second
            ' "X" on line A is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
                                    {Fn(Fields.SetDirectoryLineGUID), Fn(Fields.Alternate_Name)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses the directory-line schema's RelateToGUID with Rule.Cascade for delete and
            ' update, so removing or rekeying a line is meant to carry over to its alternate
            ' names, unlike the Rule.None links elsewhere here.
            SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.SetDirectoryLineGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Creates no indexes, but it must still exist so callers can run the same
        ''' IClsDatabaseSchema steps on every table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Default indexer keyed by the enum member name, so schema(Fields.Alternate_Name) returns
        ''' that column's definition.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>Returns the name of the given field, optionally including the table name as well.</summary>
        ''' <param name="WhichField">The field to return the name of.</param>
        ''' <param name="IncludeTableInName">If true, returns something like table.field.  If false, returns field.</param>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Fields.Related_Vendor gives "Related_Vendor", or TableName & ".Related_Vendor"
                ' when the table name is requested.
                Dim tempVar As String = WhichField.ToString
                If IncludeTableInName Then
                    tempVar = TableName & "." & tempVar
                End If
                Return tempVar
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Lets another table point a GUID column at alternate-name rows, passing the caller's
        ''' rules through to ADOMod.CreateForeignKey.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, _
                ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Me.TableName, _
                p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Member names are used verbatim as column names.
        ''' </summary>
        Public Enum Fields
            GUID
            SetDirectoryLineGUID
            Alternate_Name
            Related_Vendor
        End Enum
        ''' <summary>
        ''' Typed as the abstract line base, so any SetDirectoryLineBase subclass can serve as the
        ''' parent for the cascade relation.
        ''' </summary>
        Public MustOverride ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetDirectoryLineAlternateNameProposed
        Inherits SetDirectoryLineAlternateNameBase
        ''' <summary>
        ''' Owned parent schema, created once in the constructor and returned by
        ''' SchemaDirectoryLine.
        ''' </summary>
        Private m_schLine As SetDirectoryLineBase

        Public Sub New()
            'Setup lookup instantiations here because this table references other classes, and the other classes may not be initialized yet.
            InitializeRelatedSchema()
        End Sub

        ''' <summary>
        ''' Each alternate-name schema builds its own SetDirectoryLineProposed, which in turn builds
        ''' its own custom-field-group schema, so constructing one of these creates two related
        ''' schema objects.
        ''' </summary>
        Private Sub InitializeRelatedSchema()
            'Get instantiate related classes here because the related classes might not exist yet when the array containing them on CDatabase is initially set.
            m_schLine = New SetDirectoryLineProposed
        End Sub

        Public Overrides ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
            Get
                Return m_schLine
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                ' A constant string, identical on every call.
                Const strProposed As String = "Directory line alternate name.  Used to track other names, " & _
                    "such as circuit IDs that are used when referring to this line.  " & _
                    "Includes all set device data including any changes that have not " & _
                    "been sent to and updated in any switch.  If a record has been " & _
                    "deleted from cairs.net, but not from the switch, then that record " & _
                    "will not exist in this table."
                Return strProposed
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            ' Same version-stamp factory as the line table, keyed by this table's name.
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class

    Partial Public MustInherit Class SetClassCodeBase
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsBetaSchema

        ''' <summary>
        ''' Only "Switch" is added here, unlike the two directory-line tables, which also add
        ''' "DirectoryLine".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p as New Unique.Meta.DBSchema.MetaSchemaProperties

            p.ActionClass.Add("Switch")

            Return p
        End Function

        Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>Fields for this table.</summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Sets the cached field collection directly; the GUID column goes first and the
            ' version stamp last, with the class-code columns between them.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AlwaysAutoGenerate, Nothing, Nothing, Nothing, _
                        Nothing, False, Nothing, False, Nothing, Nothing))

            ' This column and the restriction-name column pass True as the thirteenth argument,
            ' where every other class-code column passes False.
            Dim NameGUID As New Unique.Utilities.DBField(TableName, Fields.COSNameGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        ClassOfServiceName.GUIDRelationship(), Nothing, Nothing, _
                        "Identifies the common name for a Class of Service for a selected Directory Line.", _
                        False, Nothing, True, Nothing, Nothing)
            m_DbFields.Add(NameGUID)

            'CairsNet 4.0
            Dim CorNameGUID As New Unique.Utilities.DBField(TableName, Fields.CORNameGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        ClassOfRestrictionName.GUIDRelationship(), Nothing, Nothing, _
                        "Identifies the common name for a Class of Restrictions for a selected Directory Line.", _
                        False, Nothing, True, Nothing, Nothing)
            ' Same layout as the service-name column, using the restriction-name relationship
            ' helper.
            m_DbFields.Add(CorNameGUID)

            ' The base class-of-service link passes an empty string to GUIDRelationship, while the
            ' data and voice variants below pass a built column name.
            Dim COS As New Unique.Utilities.DBField(TableName, Fields.ClassOfServiceGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchClassOfService.GUIDRelationship(""), Nothing, Nothing, _
                        "Identifies the Class of Service.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(COS)

            ' The format turns Class_Of_Service into "Class_Of_Service_Data" for the relationship
            ' argument, so renaming that enum member on SwitchClassOfService changes this name
            ' too.
            Dim COSData As New Unique.Utilities.DBField(TableName, Fields.ClassOfServiceDataGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchClassOfService.GUIDRelationship(String.Format("{0}_Data", SwitchClassOfService.Fields.Class_Of_Service.ToString)), Nothing, Nothing, _
                        "Identifies the Data Class of Service.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(COSData)

            ' Built the same way, giving "Class_Of_Service_Voice".
            Dim COSVoice As New Unique.Utilities.DBField(TableName, Fields.ClassOfServiceVoiceGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchClassOfService.GUIDRelationship(String.Format("{0}_Voice", SwitchClassOfService.Fields.Class_Of_Service.ToString)), Nothing, Nothing, _
                        "Identifies the Voice Class of Service.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(COSVoice)

            ' Base class-of-restriction link, again with an empty string passed to
            ' GUIDRelationship.
            Dim COR As New Unique.Utilities.DBField(TableName, Fields.ClassOfRestrictionGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchClassOfRestriction.GUIDRelationship(""), Nothing, Nothing, _
                        "Identifies the Class of Restrictions for a selected Directory Line.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(COR)

            ' Formats to "Class_Of_Restriction_Data" from the SwitchClassOfRestriction enum
            ' member.
            Dim CORData As New Unique.Utilities.DBField(TableName, Fields.ClassOfRestrictionDataGUID.ToString, False, _
                       GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                       SwitchClassOfRestriction.GUIDRelationship(String.Format("{0}_Data", SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString)), Nothing, Nothing, _
                       "Identifies the Data Class of Restriction.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(CORData)

            ' Formats to "Class_Of_Restriction_Voice".
            Dim CORVoice As New Unique.Utilities.DBField(TableName, Fields.ClassOfRestrictionVoiceGUID.ToString, False, _
                       GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                       SwitchClassOfRestriction.GUIDRelationship(String.Format("{0}_Voice", SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString)), Nothing, Nothing, _
                       "Identifies the Voice Class of Restriction.", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(CORVoice)

            '2.7.2 changes
            Dim LCC As New Unique.Utilities.DBField(TableName, Fields.LineClassCodeGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchLineClassCode.GUIDRelationship(""), Nothing, Nothing, _
                        "Voice LCC GUID", False, Nothing, False, Nothing, Nothing)
            ' Voice line class code, passing an empty string to GUIDRelationship like the other
            ' base links.
            m_DbFields.Add(LCC)

            ' Unlike the service and restriction variants, this name is a fixed literal with the
            ' prefix form "Data_Line_Class_Code" rather than one built from an enum member with a
            ' suffix.
            Dim DataLCC As New Unique.Utilities.DBField(TableName, Fields.DataLineClassCodeGUID.ToString, False, _
                        GetType(System.Guid), 0, DbFieldDefault.InsertOnly, _
                        SwitchLineClassCode.GUIDRelationship("Data_Line_Class_Code"), Nothing, Nothing, _
                        "Data LCC GUID", False, Nothing, False, Nothing, Nothing)
            m_DbFields.Add(DataLCC)

            ' Last column, created by the derived class's factory.
            m_DbFields.Add(CreateVersionStampField)
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily builds and caches all twelve columns on first read.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is unique; the same class-code combination may appear on many rows.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                           New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Creates ten foreign keys, one per GUID column, each with Rule.None for delete and
        ''' update, so no change to a referenced row cascades into this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ClassOfServiceName.RelateToNameGuid(dsNew, TableName, Fn(Fields.COSNameGUID), Rule.None, Rule.None)
            ClassOfRestrictionName.RelateToNameGuid(dsNew, TableName, Fn(Fields.CORNameGUID), Rule.None, Rule.None)

            ' The plain, voice and data service columns all point at the same SwitchClassOfService
            ' key through one helper.
            SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceGUID), Rule.None, Rule.None)
            SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceVoiceGUID), Rule.None, Rule.None)
            SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceDataGUID), Rule.None, Rule.None)

            ' The three restriction columns likewise share one SwitchClassOfRestriction helper.
            SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionGUID), Rule.None, Rule.None)
            SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionVoiceGUID), Rule.None, Rule.None)
            SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionDataGUID), Rule.None, Rule.None)

            ' Both line-class-code columns relate to SwitchLineClassCode.
            SwitchLineClassCode.RelateToLCCGuid(dsNew, TableName, Fn(Fields.LineClassCodeGUID), Rule.None, Rule.None)
            SwitchLineClassCode.RelateToLCCGuid(dsNew, TableName, Fn(Fields.DataLineClassCodeGUID), Rule.None, Rule.None)

        End Sub

        ''' <summary>
        ''' Creates one single-column non-unique index for each of the ten foreign-key columns; the
        ''' order differs from the foreign-key order but the set of columns is the same.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                    New String() {Fn(Fields.COSNameGUID)})

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                   New String() {Fn(Fields.CORNameGUID)})


            ' Restriction indexes are created in data, plain, voice order.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                   New String() {Fn(Fields.ClassOfRestrictionDataGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                  New String() {Fn(Fields.ClassOfRestrictionGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                  New String() {Fn(Fields.ClassOfRestrictionVoiceGUID)})

            ' Service indexes follow the same data, plain, voice order.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
    New String() {Fn(Fields.ClassOfServiceDataGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
       New String() {Fn(Fields.ClassOfServiceGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
   New String() {Fn(Fields.ClassOfServiceVoiceGUID)})

            ' The two line-class-code indexes close the set.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                  New String() {Fn(Fields.LineClassCodeGUID)})

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                  New String() {Fn(Fields.DataLineClassCodeGUID)})
        End Sub

        ''' <summary>
        ''' Default indexer keyed by enum member name; the first use builds the field collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>Returns the name of the given field, optionally including the table name as well.</summary>
        ''' <param name="WhichField">The field to return the name of.</param>
        ''' <param name="IncludeTableInName">If true, returns something like table.field.  If false, returns field.</param>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Fields.LineClassCodeGUID gives "LineClassCodeGUID", or TableName &
                ' ".LineClassCodeGUID" with the table prefix requested.
                Dim tempVar As String = WhichField.ToString
                If IncludeTableInName Then
                    tempVar = TableName & "." & tempVar
                End If
                Return tempVar
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Always True for this table as well.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Lets another table reference class-code rows by GUID, with the caller choosing the
        ''' rules.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, _
                ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Me.TableName, _
                p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Eleven members, each used as a column name; GetFields adds all of them plus the version
        ''' stamp.
        ''' </summary>
        Public Enum Fields
            GUID
            COSNameGUID
            CORNameGUID
            ClassOfServiceGUID
            ClassOfServiceDataGUID
            ClassOfServiceVoiceGUID
            ClassOfRestrictionGUID
            ClassOfRestrictionDataGUID
            ClassOfRestrictionVoiceGUID
            LineClassCodeGUID
            DataLineClassCodeGUID
        End Enum
        ''' <summary>
        ''' Unlike the two directory-line bases, this base declares no related-schema property, so
        ''' the derived class only supplies the name, description and version stamp.
        ''' </summary>
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Partial Public Class SetClassCodeProposed
        Inherits SetClassCodeBase

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                ' Uses the & continuation form; the first sentence ends without a trailing space,
                ' so it runs straight into the next one in the returned text.
                Const strProposed As String = "Switch Class Codes that relate to entire sets or directory lines through set buttons." &
                    "Includes all set device data including any changes that have not " &
                    "been sent to and updated in any switch.  If a record has been " &
                    "deleted from cairs.net, but not from the switch, then that record " &
                    "will not exist in this table."
                Return strProposed
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            ' Same version-stamp factory as the other tables, keyed by this table's name.
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class

End Namespace
