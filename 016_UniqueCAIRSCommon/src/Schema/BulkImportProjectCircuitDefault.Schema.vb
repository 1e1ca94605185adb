' Defines the schema of a table that holds default circuit values for a bulk import project, for
' use in building an ADO.NET DataSet and in describing its columns. The Fields enum names every
' column. GetFields turns those names into a DBFieldCollection that DBFields builds on first use
' and then caches. Fn and the default DBFieldItem property map an enum member back to a column
' name or its DBField. The three Create methods are called with a DataSet that already holds the
' table, and they add unique keys and a cascading link to the parent BulkImportProject table.
Imports Unique.Utilities

Namespace Schema
Public Partial Class BulkImportProjectCircuitDefault
    Implements IClsDatabaseSchema, Global.Unique.Utilities.IClsDataDefinition


    ''' <summary>
    ''' Each member's ToString is used as the column name in GetFields, Fn, DBFieldItem and the
    ''' constraint methods. Renaming a member therefore renames the column everywhere at once, and
    ''' adding a member also needs a matching DBField in GetFields or DBFieldItem lookups for it
    ''' will fail.
    ''' </summary>
    Public Enum Fields
        GUID
        BulkImportProjectGUID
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
        Notes
    End Enum

    ''' <summary>
    ''' Builds new meta properties on each call, registering "BulkImportProject" as the only action
    ''' class for this schema.
    ''' </summary>
    Public Function GetMetaProperties() As global.Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim mdx As New Meta.DBSchema.MetaSchemaProperties
        mdx.ActionClass.Add("BulkImportProject")
        Return mdx
    End Function

    ''' <summary>
    ''' Returns TblName, which is used as the table key for every DBField built in GetFields and for
    ''' each DataSet lookup in the Create methods.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Replaces m_DbFields with a new collection and fills it in enum order, one DBField per Fields
    ''' member. Each call rebuilds the collection from scratch, so callers should go through
    ''' DBFields to share the cached instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The third argument is True only for this column and BulkImportProjectGUID, which are
        ' also the two columns CreateTableConstraints makes unique. The row key is always offered
        ' in pick lists.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Global.Unique.Utilities.DbFieldDefault.ShowAlwaysInPickList))
        ' Holds the link to the parent project. CreateForeignKeyConstraints uses this column to
        ' cascade changes from BulkImportProject.
        m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), , , , , , "Reference to the parent import project."))
        ' This column, unlike the others, passes an extra trailing True after its help text,
        ' alongside its CircuitType relationship.
        m_DbFields.Add(New DBField(TableName, Fields.CircuitTypeGUID.ToString, False, GetType(System.Guid), , , CircuitType.GUIDRelationship, , , "Identifies the Circuit Type.", , , True))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , , Site.GUIDRelationship, , , "Identifies the Site."))
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , OrgData.GUIDRelationship))
        ' Instead of help text, this column supplies a SetMain.DropdownSubscriber instance in a
        ' later argument position.
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , , SubscriberMain.GUIDRelationship, , , , , New SetMain.DropdownSubscriber))
        ' This is the only relationship here built with an argument ("TCO") rather than the
        ' parameterless GUIDRelationship.
        m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), , , TCOMain.GUIDRelationship("TCO"), , , "Identifies the TCO responsible for the selected circuit."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Description.ToString, False, GetType(System.String), , , , , , "Provides a Description of the selected Circuit."))
        ' Stored as Int16, so defaults above 32767 cannot be held.
        m_DbFields.Add(New DBField(TableName, Fields.Default_Needed_Paths.ToString, False, GetType(System.Int16), , , , , , "Provides data regarding the Default Needed Paths."))
        ' Limited to 5 characters; Bandwidth on the next line is limited to 10.
        m_DbFields.Add(New DBField(TableName, Fields.Trouble_Restoration_Priority.ToString, False, GetType(System.String), 5, , , , , "Provides data regarding the Trouble Restoration Priority."))
        m_DbFields.Add(New DBField(TableName, Fields.Bandwidth.ToString, False, GetType(System.String), 10))
        ' Passes an empty string where other columns pass help text.
        m_DbFields.Add(New DBField(TableName, Fields.Official.ToString, False, GetType(System.Boolean), , , , , , ""))
        ' Circuit_Misc_1 through Circuit_Misc_40 are identical 50-character string columns with
        ' the same help text. Each one needs both an enum member and a line here.
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_1.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_2.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_3.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_4.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_5.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_6.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_7.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_8.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_9.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_10.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_11.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_12.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_13.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_14.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_15.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_16.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_17.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_18.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_19.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_20.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_21.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_22.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_23.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_24.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_25.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_26.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_27.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_28.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_29.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_30.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_31.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_32.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_33.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_34.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_35.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_36.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_37.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_38.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_39.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        m_DbFields.Add(New DBField(TableName, Fields.Circuit_Misc_40.ToString, False, GetType(System.String), 50, , , , , "Allows user to input note information."))
        ' Unlike the misc columns, Notes is a string with no length argument.
        m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(System.String), , , , , , "Allows the User to enter notes."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazily builds the field collection on first access and returns the same instance afterwards.
    ''' Edits made to it therefore persist for the life of this object.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Precondition: dsNew must already contain a table named TableName. Both GUID and
    ''' BulkImportProjectGUID become unique, so each import project can own at most one row of
    ''' circuit defaults. A second row for the same project violates the constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BulkImportProjectGUID))
    End Sub

    ''' <summary>
    ''' Links BulkImportProjectGUID to the parent BulkImportProject table, with both rules set to
    ''' Cascade. Under ADO.NET Rule.Cascade, deleting or re-keying a project row deletes or updates
    ''' its default row in the DataSet. The unique constraints should exist first so the DataSet
    ''' already holds this table's keys.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BulkImportProject.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BulkImportProjectGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Adds no indexes; the unique constraints are the only keys this table declares.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Looks up a DBField by the enum member's name, relying on GetFields having registered each
    ''' column under Fields.X.ToString. For example, Me(Fields.Bandwidth) returns the 10-character
    ''' string field.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property


    ''' <summary>
    ''' Returns the bare column name, or qualifies it with the table name when asked. For example,
    ''' Fn(Fields.SiteGUID) gives "SiteGUID", while Fn(Fields.SiteGUID, True) gives TblName &amp;
    ''' ".SiteGUID". The unqualified form is what the constraint methods pass.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ReturnString As String
            ReturnString = WhichField.ToString
            If IncludeTableInName Then ReturnString = TableName & "." & ReturnString
            Return ReturnString
        End Get
    End Property

    ''' <summary>
    ''' Fixed, human-readable summary of what the table stores.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Provides default values for circuit fields to use during the import process."
        End Get
    End Property

    ''' <summary>
    ''' Always True, so this table is never hidden from users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


End Class
End Namespace
