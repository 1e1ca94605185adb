' Defines the ConfigurationPackage table schema: its column list, a unique GUID, foreign keys to
' the work flow and category tables, indexes, and columns that have been dropped. The column
' collection is built lazily on the first DBFields read and cached in m_DbFields. Fn, DBFieldItem,
' SQLJoin and every Create* method read through that cache, so calling any of them triggers the
' build. The Create* methods expect dsNew to already hold the named tables.
' RelateToConfigurationPackage lets other schema classes point one of their columns at this
' table's GUID.
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class ConfigurationPackage
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Lists only this table's own name as an action class, whereas the two association tables list
    ''' both classes they join.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props = New MetaSchemaProperties

        props.ActionClass.Add(TblName)

        Return props
    End Function

    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Each column is keyed by its Fields enum member name via ToString, which is the same key
    ''' DBFieldItem looks up, so renaming an enum member renames the column key. The method assigns
    ''' m_DbFields itself as well as returning it, so calling it again discards the cached
    ''' collection and builds a new one.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Package_Name.ToString, True, GetType(String), 75, DbFieldDefault.Enabled, , , , "The name of the Configuration Package."))
        Dim pt = New DBField(TableName, Fields.Package_Type.ToString, True, GetType(Byte), , DbFieldDefault.Enabled, , , , "Value that determines the type of package, such as circuit or set device.  Determines what type of assignment will be installed through this package.")
        ' Binds the byte column to the PackageType enumeration through a DropdownManager;
        ' Package_Action and Limit_By_Subscriber_Type are bound the same way to PackageAction and
        ' SubscriberType.
        pt.DropdownManager = New DBField.DropdownManagerClass(GetType(ConfigurationPackage.PackageType))
        m_DbFields.Add(pt)
        Dim pa = New DBField(TableName, Fields.Package_Action.ToString, True, GetType(Byte), , DbFieldDefault.Enabled, , , , "Value that determines the action that will be performed by this package.  Determines whether the package is for new service, or for changing or disconnecting existing service.")
        pa.DropdownManager = New DBField.DropdownManagerClass(GetType(ConfigurationPackage.PackageAction))
        m_DbFields.Add(pa)
        ' The category and work flow columns carry relationship objects from the related schema
        ' classes, while the foreign keys themselves are added separately in
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.PackageCategoryGUID.ToString, False, GetType(Guid), , DbFieldDefault.Enabled, ConfigurationPackageCategory.GUIDRelationship(), , , "Relates the configuration package to a category."))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(Guid), , DbFieldDefault.Enabled, WorkFlowMain.GUIDRelationship(Nothing), , , "The work flow that is started in cairs.net when this package is selected in Subscriber Portal."))
        m_DbFields.Add(New DBField(TableName, Fields.Is_Private.ToString, True, GetType(Boolean), , DbFieldDefault.Enabled, , , , "Private packages only are available in cairs.net, not in Subscriber Portal.  Public packages are available in both locations."))
        m_DbFields.Add(New DBField(TableName, Fields.Limit_By_Site.ToString, True, GetType(Boolean), , DbFieldDefault.Enabled, , , , "Determines whether or not this package is available only for selected sites."))
        m_DbFields.Add(New DBField(TableName, Fields.Limit_By_Organization.ToString, True, GetType(Boolean), , DbFieldDefault.Enabled, , , , "Determines whether or not this package is available only for selected organizations."))
        Dim st = New DBField(TableName, Fields.Limit_By_Subscriber_Type.ToString, True, GetType(Byte), , DbFieldDefault.Disabled, , , , "The type of package this is.  Will determine what packages are shown to the SP user.")
        st.DropdownManager = New DBField.DropdownManagerClass(GetType(ConfigurationPackage.SubscriberType))
        m_DbFields.Add(st)
        m_DbFields.Add(New DBField(TableName, Fields.Requires_Resource_Approval.ToString, True, GetType(Boolean), , DbFieldDefault.Enabled, , , , "If true, this package will require approval by a resource manager."))
        m_DbFields.Add(New DBField(TableName, Fields.Require_File_Attachment.ToString, True, GetType(Boolean), , DbFieldDefault.Disabled, , , , "If true, this package will require a file attachment."))
        m_DbFields.Add(New DBField(TableName, Fields.File_Attachment_Note.ToString, False, GetType(String), , DbFieldDefault.Enabled, , , , "A note about the required file attachment."))
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , DbFieldDefault.Enabled, , , , "Additional information to describe the Configuration Package."))
        m_DbFields.Add(New DBField(TableName, Fields.SortOrder.ToString, False, GetType(Int32), , DbFieldDefault.Enabled, , , , "The order of the packages as seen on the subscriber portal."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a new list on each call that reports two columns, absent from GetFields, as deleted
    ''' fields, each tagged with a date value.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes = New List(Of Utility.ChangeSchemaItem)


        changes.Add(Utility.ChangeSchemaItem.DeletedField("Requires_Manager_Approval", #4/21/2017#))
        changes.Add(Utility.ChangeSchemaItem.DeletedField("Requires_TCO_Approval", #4/21/2017#))

        Return changes
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access only; later reads return the same cached
            ' instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID unique, which is the column RelateToConfigurationPackage points other tables
        ' at; dsNew must already contain a table named TableName.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The work flow link passes Rule.None for both rules, while the category link passes
        ' Rule.SetNull as its first rule.
        WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.None, Rule.None)
        ConfigurationPackageCategory.RelateToGUID(dsNew, TableName, Fn(Fields.PackageCategoryGUID), Rule.SetNull, Rule.None)

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The composite index leads with Package_Type and then Package_Name; because it is
        ' non-unique, this schema allows duplicate names within a type.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Package_Type), Fn(Fields.Package_Name)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.WorkFlowGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.PackageCategoryGUID)})

    End Sub

    ''' <summary>
    ''' Default property, so an instance indexed with Fields.GUID returns the DBField keyed "GUID",
    ''' the enum member's name.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ConfigurationPackage.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, prefixed as "TableName.PermName" when IncludeTableInName is
    ''' True; reading it forces DBFields to build.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As ConfigurationPackage.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tFN As String
            tFN = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then
                tFN = TableName & "." & tFN
            End If
            Fn = tFN
        End Get
    End Property

    ''' <summary>
    ''' Emits Operator between the table-qualified column and Value. Value is inserted
    ''' verbatim, so it must already be valid SQL, such as another qualified column.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As ConfigurationPackage.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces are added around Operator, so callers pass something like " = ":
        ' SQLJoin(Fields.GUID, " = ", "X.PackageGUID") yields the table-qualified GUID column
        ' followed by " = X.PackageGUID".
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Creates a throwaway ConfigurationPackage only to read its table name and GUID column, then
    ''' adds a foreign key from p_PackageGUIDFieldToRelate in p_TableToRelate to that GUID with the
    ''' given delete and update rules. Both tables must already be in p_dsNew.
    ''' </summary>
    Friend Shared Sub RelateToConfigurationPackage(p_dsNew As DataSet, p_TableToRelate As String, p_PackageGUIDFieldToRelate As String, ByVal DeleteRule As Rule, UpdateRule As Rule)
        Dim t As New ConfigurationPackage
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, t.TableName, p_PackageGUIDFieldToRelate,
                                t.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public ReadOnly Property Description As String
        Get
            Return "Used to create packages that combine equipment, services, and other items needed " &
                   "to create a new set device, circuit, subscriber, or other assignment type."
        End Get
    End Property

    ''' <summary>
    ''' Returns True here, while both association tables return False.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
