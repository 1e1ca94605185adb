' Defines the Circuit table's schema for the surrounding data layer: its columns, key and
' uniqueness constraints, foreign keys, indexes, renamed and dropped columns, and metadata for a
' nested custom control. Column definitions are built once into m_DbFields, either on the first
' read of DBFields or on any call that goes through Fn, since Fn reads a column's permanent name
' from that collection. The constraint, foreign key and index methods each take a DataSet that
' already holds this table and change its DataTable directly. The shared helpers create a
' temporary Circuit so other schema classes can point foreign keys and lookup relationships at
' Circuit.GUID.
Option Strict Off
Option Explicit On

Imports Unique.Cairs.Utility.Constants
Imports Unique.Utilities
Imports Utility = Unique.CAIRS.Common.Utility
Imports UniqueMeta = Unique.Meta.DBSchema
Imports SetMain = Unique.CAIRS.Set.Schema
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class Circuit
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsPrimaryRecord, IClsChangedSchema

        ''' <summary>
        ''' Builds a new properties object on each call. The sync field goes through Fn, so calling
        ''' this method also fills m_DbFields if no column definitions have been built yet.
        ''' </summary>
        Function GetMetaProperties() As UniqueMeta.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim lProps As New UniqueMeta.MetaSchemaProperties
            lProps.ActionClass.Add(TblName)
            ' A new control graph is built on each call, so callers that change the returned
            ' object do not affect later calls.
            lProps.CustomControlList.Add(CreateCrossConnectControlMetadata)
            ' Adds the permanent column name resolved through DBFields, not the enum name, so a
            ' PermName that differs from the enum name is what ends up in the sync list.
            lProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Circuit.Fields.Circuit_Name))
            lProps.AllowWorkOrderAttachment = True
            Return lProps
        End Function

        ''' <summary>
        ''' Builds a three-link chain of parent/child associations: Circuit.GUID to
        ''' Segment.CircuitGUID, Segment.GUID to Assignment.SegmentGUID, then Assignment.GUID to
        ''' CrossConnect.AssignmentGUID. Each link's ParentTable matches the ChildTable of the link
        ''' above it, and each link hangs off the previous one through ChildAssociation. If a level
        ''' is added or taken out, that match must still hold all the way down.
        ''' </summary>
        Private Function CreateCrossConnectControlMetadata() As UniqueMeta.CustomControlRelationship
            Dim CrossConnectControl As New UniqueMeta.CustomControlRelationship
            CrossConnectControl.ControlKey = "Circuit Connectivity"

            Dim CircuitAssociation As New UniqueMeta.CustomControlAssociation
            CrossConnectControl.RootRelationship = CircuitAssociation
            ' Field names on every link come from enum ToString, not from Fn, so they are the enum
            ' member names rather than any permanent name held in DBFields.
            CircuitAssociation.ParentTable = TableName
            CircuitAssociation.ParentField = Fields.GUID.ToString
            CircuitAssociation.ChildTable = Schema.Segment.TblName
            CircuitAssociation.ChildField = Schema.Segment.Fields.CircuitGUID.ToString

            Dim SegmentMainAssociation As New UniqueMeta.CustomControlAssociation
            SegmentMainAssociation.ParentTable = Schema.Segment.TblName
            SegmentMainAssociation.ParentField = Schema.Segment.Fields.GUID.ToString
            ' The Assignment and CrossConnect table names are string literals, while Circuit and
            ' Segment use their schema classes' table-name members. Renaming either of those two
            ' tables means editing these literals as well.
            SegmentMainAssociation.ChildTable = "Assignment"
            SegmentMainAssociation.ChildField = Schema.Assignment.Fields.SegmentGUID.ToString
            CircuitAssociation.ChildAssociation = SegmentMainAssociation

            Dim SegmentCircuitAssociation As New UniqueMeta.CustomControlAssociation
            ' The link is attached before its fields are set. Order does not matter here, because
            ' SegmentMainAssociation holds a reference to the same object that is filled in below.
            SegmentMainAssociation.ChildAssociation = SegmentCircuitAssociation
            SegmentCircuitAssociation.ParentTable = "Assignment"
            SegmentCircuitAssociation.ParentField = Schema.Assignment.Fields.GUID.ToString
            SegmentCircuitAssociation.ChildTable = "CrossConnect"
            SegmentCircuitAssociation.ChildField = Schema.CrossConnect.Fields.AssignmentGUID.ToString


            Return CrossConnectControl
        End Function

        ''' <summary>
        ''' Returns the column history for this table. The first twenty entries pair each literal
        ''' User_Misc_n name with the enum name Circuit_Misc_n, along with a date. Only Misc 1 to 20
        ''' appear; Circuit_Misc_21 to 40 have no entry here.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lItems As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_1", Fields.Circuit_Misc_1.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_2", Fields.Circuit_Misc_2.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_3", Fields.Circuit_Misc_3.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_4", Fields.Circuit_Misc_4.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_5", Fields.Circuit_Misc_5.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_6", Fields.Circuit_Misc_6.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_7", Fields.Circuit_Misc_7.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_8", Fields.Circuit_Misc_8.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_9", Fields.Circuit_Misc_9.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_10", Fields.Circuit_Misc_10.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_11", Fields.Circuit_Misc_11.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_12", Fields.Circuit_Misc_12.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_13", Fields.Circuit_Misc_13.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_14", Fields.Circuit_Misc_14.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_15", Fields.Circuit_Misc_15.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_16", Fields.Circuit_Misc_16.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_17", Fields.Circuit_Misc_17.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_18", Fields.Circuit_Misc_18.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_19", Fields.Circuit_Misc_19.ToString, #2/24/2011#))
            lItems.Add(New Utility.ChangeSchemaItem("User_Misc_20", Fields.Circuit_Misc_20.ToString, #2/24/2011#))

            ' These three names are not members of Fields and are not declared in GetFields, so
            ' they can only be given as literals. DeletedField records each name with a date
            ' instead of a replacement column.
            lItems.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New DateTime(2011, 12, 5)))
            lItems.Add(Utility.ChangeSchemaItem.DeletedField("ConvertGUID", New DateTime(2021, 6, 30)))
            lItems.Add(Utility.ChangeSchemaItem.DeletedField("ConvertRecNum", New DateTime(2021, 6, 30)))
            Return lItems
        End Function

        ''' <summary>
        ''' Every DBField, constraint and qualified name built in this class uses this value, so
        ''' changing TblName moves all of them together.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Replaces m_DbFields with a new collection and returns that same object, so DBFields' own
        ''' assignment stores the identical instance. Columns are added in this order, which differs
        ''' from the order of the Fields enum. The third argument is True for GUID, Circuit_Name,
        ''' CircuitTypeGUID, SiteGUID, Default_Needed_Paths, Trouble_Restoration_Priority and
        ''' Official, and False for every other column.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' GUID is given only a table, name, flag and type, leaving every later argument at its
            ' default.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Circuit_Name is limited to length 50, the same as every Circuit_Misc column. It also
            ' makes up half of the site-scoped unique constraint in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Name.ToString, True, GetType(String), 50, DbFieldDefault.TblConstant, Nothing, Nothing, DBField.SqlAggregateType.None, "This is the name of the circuit."))
            ' Lookup relationships such as CircuitType.GUIDRelationship link this column to
            ' another schema's GUID and display columns, in the same way Circuit.GUIDRelationship
            ' does for tables that reference Circuit. This column alone passes the three trailing
            ' arguments.
            m_DbFields.Add(New DBField(TableName, Fields.CircuitTypeGUID.ToString, True, GetType(Guid),, DbFieldDefault.TblConstant, CircuitType.GUIDRelationship(), , DBField.SqlAggregateType.None, "Identifies the Circuit Type.", False, Nothing, True))
            ' Site's relationship is requested with its second argument set to False, unlike the
            ' other relationship calls here, which use defaults.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid),, DbFieldDefault.TblConstant, Site.GUIDRelationship(, False), , DBField.SqlAggregateType.None, "Identifies the Site."))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.TblConstant, OrgData.GUIDRelationship))
            ' SubscriberGUID is the only column that passes a dropdown object, DropdownSubscriber,
            ' placed in a later argument slot after several skipped ones.
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.TblConstant, SubscriberMain.GUIDRelationship, , , , , New SetMain.DropdownSubscriber))
            ' TCOMain's relationship is given the literal "TCO" as its argument.
            m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(Guid), , DbFieldDefault.TblConstant, TCOMain.GUIDRelationship("TCO"), , DBField.SqlAggregateType.None, "Identifies the TCO responsible for the selected circuit."))
            ' Circuit_Description and Notes pass no length argument, unlike the other string
            ' columns, which pass 50, 10 or 5.
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Description.ToString, False, GetType(String),, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Provides a Description of the selected Circuit."))
            ' Default_Needed_Paths is declared as Int16, so stored values must fit in the range
            ' -32768 to 32767.
            m_DbFields.Add(New DBField(TableName, Fields.Default_Needed_Paths.ToString, True, GetType(Int16), , DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Provides data regarding the Default Needed Paths."))
            ' Trouble_Restoration_Priority is a string capped at 5 characters, not a number, so
            ' values sort as text.
            m_DbFields.Add(New DBField(TableName, Fields.Trouble_Restoration_Priority.ToString, True, GetType(String), 5, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Provides data regarding the Trouble Restoration Priority."))
            m_DbFields.Add(New DBField(TableName, Fields.Bandwidth.ToString, False, GetType(String), 10, DbFieldDefault.TblConstant))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_1.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_2.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_3.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_4.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_5.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_6.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_7.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_8.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_9.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            ' Official is the only Boolean column, and it passes an empty description string.
            m_DbFields.Add(New DBField(TableName, Fields.Official.ToString, True, GetType(Boolean), , DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, ""))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_11.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_12.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_13.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_14.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_15.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_16.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_17.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_18.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_19.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_20.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            ' Notes sits between Circuit_Misc_20 and Circuit_Misc_21 in declaration order,
            ' matching where it falls in the enum.
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows the User to enter notes."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_21.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_22.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_23.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_24.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_25.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_26.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_27.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_28.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_29.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_30.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_31.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_32.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_33.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_34.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_35.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_36.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_37.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_38.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_39.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))
            m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_40.ToString, False, GetType(String), 50, DbFieldDefault.TblConstant, , , DBField.SqlAggregateType.None, "Allows user to input note information."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the collection lazily on the first read, and every later read returns the same
        ''' object. That means DBFieldItem, Fn and everything that depends on them do a lookup only,
        ''' after the first call.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The composite constraint lets one circuit name appear at different sites but not twice
        ''' at the same site. For example, two rows named A at sites S1 and S2 are allowed, while
        ''' two rows named A at S1 break the constraint. dsNew must already contain a table named
        ''' TableName.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Column names go through Fn, so the constraint uses the permanent names stored in
            ' DBFields.
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SiteGUID), Fn(Fields.Circuit_Name)})
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Each call goes through a helper on the referenced schema's class, which relates this
        ''' table's column, resolved through Fn, to that schema's key. All five lookup columns
        ''' declared with a relationship in GetFields get a foreign key here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
            CircuitType.RelateToCircuitTypeGUID(dsNew, TableName, Fn(Fields.CircuitTypeGUID))
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
            Schema.TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGuid))
            Schema.SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))

        End Sub

        ''' <summary>
        ''' Adds non-unique indexes on the three columns that GetFields declares with False in the
        ''' third argument. CircuitTypeGUID gets no index here, and SiteGUID and GUID are already
        ''' covered by the unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.OrganizationGUID)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.TCOGuid)})
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SubscriberGUID)})

        End Sub

        ''' <summary>
        ''' This is the default property, so schema(Fields.Circuit_Name) returns the DBField. The
        ''' lookup uses the enum member's name, which means renaming an enum member changes which
        ''' entry is found.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the permanent column name rather than the enum name. For example, with table
        ''' name T and a PermName of SiteGUID, Fn(Fields.SiteGUID, True) gives "T.SiteGUID", while
        ''' the default form gives just "SiteGUID". Every call reads DBFields, which builds the
        ''' field list on first use.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    FieldName = TableName & "." & FieldName
                End If
                Return FieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The field is always qualified with the table name. Value is appended after Operator as
            ' given.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Other schema classes call this to make their column reference Circuit.GUID, using the
        ''' delete and update rules they pass in. A throwaway Circuit instance supplies the table
        ''' name and the permanent GUID column name, which triggers a new field build for that
        ''' instance.
        ''' </summary>
        Friend Shared Sub RelateToCircuitGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim Schema As New Circuit
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Schema.TableName, p_FieldToRelate, Schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Returns a relationship keyed on GUID that shows Circuit_Name, for other tables' DBField
        ''' declarations to use, as GetFields does with Site and CircuitType. Both names are passed
        ''' as enum ToString values rather than through Fn.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Schema As New Circuit
            Return New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, New String() {Fields.Circuit_Name.ToString})
        End Function

        ''' <summary>
        ''' This is a constant, so every Circuit schema reports itself as visible no matter what its
        ''' columns are.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This is fixed text and is not built from DBFields, so adding or removing columns does
        ''' not change it.
        ''' </summary>
        ReadOnly Property Description() As String
            Get
                Return "Identifies Circuits and provides detail information regarding a selected circuit.  This includes the Circuit Name, Type, Description, Site Association, Default Needed Paths, Trouble Restoration Priority, and other information that can be added into four available fields.  Includes a capability of converting Cairs-32 information.  In addition it Identifies the TCO resposible, the BAC (Billing Acccount Code) and provides information regarding Offical or Unoffical use for Billing."
            End Get
        End Property

        ''' <summary>
        ''' Marks Circuit_Name, by its permanent name, as the record's identifying field. Because of
        ''' the composite unique constraint, that name is unique only within a single site.
        ''' </summary>
        ReadOnly Property FnPrimaryRecordField() As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                Return Fn(Fields.Circuit_Name)
            End Get
        End Property


        ''' <summary>
        ''' Members are resolved by name (ToString), not by numeric value, in DBFieldItem,
        ''' GUIDRelationship, GetChanges and the control metadata. Reordering or inserting members
        ''' leaves column lookup unchanged, but renaming a member changes which column is found.
        ''' </summary>
        Public Enum Fields
            GUID
            Circuit_Misc_1
            Circuit_Misc_2
            Circuit_Misc_3
            Circuit_Misc_4
            Circuit_Misc_5
            Circuit_Misc_6
            Circuit_Misc_7
            Circuit_Misc_8
            Circuit_Misc_9
            Circuit_Misc_10
            Circuit_Misc_11
            Circuit_Misc_12
            Circuit_Misc_13
            Circuit_Misc_14
            Circuit_Misc_15
            Circuit_Misc_16
            Circuit_Misc_17
            Circuit_Misc_18
            Circuit_Misc_19
            Circuit_Misc_20
            Circuit_Name
            CircuitTypeGUID
            SiteGUID
            OrganizationGUID
            SubscriberGUID
            TCOGuid
            Circuit_Description
            Default_Needed_Paths
            Trouble_Restoration_Priority
            Bandwidth
            Official
            Notes
            Circuit_Misc_21
            Circuit_Misc_22
            Circuit_Misc_23
            Circuit_Misc_24
            Circuit_Misc_25
            Circuit_Misc_26
            Circuit_Misc_27
            Circuit_Misc_28
            Circuit_Misc_29
            Circuit_Misc_30
            Circuit_Misc_31
            Circuit_Misc_32
            Circuit_Misc_33
            Circuit_Misc_34
            Circuit_Misc_35
            Circuit_Misc_36
            Circuit_Misc_37
            Circuit_Misc_38
            Circuit_Misc_39
            Circuit_Misc_40
            ''' <summary>
            ''' The members from here to the end are not among the columns GetFields declares, so
            ''' DBFields has no entry added for them in this class.
            ''' </summary>
            CircuitNumber
            PRIMARY_ORG_GUID
            Site_Guid
            Organization_GUID
            Subscriber_Profile_Guid
            WorkOrderNum
            WorkOrderSubNum
            WorkOrderSuffixNum
            ParentSiteGUID
            CircuitType_GUID
            CircuitGuid
            WorkPackage_GUID
            Location_Building_MISC_Key
            Site_Organization_MISC_Key
            CreatedBy
            Circuit_Type_GUID
            Subscriber_GUID
            TCO_GUID
        End Enum
    End Class
End Namespace
