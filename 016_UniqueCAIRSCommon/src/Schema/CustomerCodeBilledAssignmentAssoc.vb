' Describes one database table that ties a billing customer code to a billed assignment, adding a
' subscriber, organization, site, required charge type, billing date range and five free-text
' columns. Every column name comes from the Fields enum, which Fn, the default indexer and the
' definition methods turn into strings. DBFields builds the column list on first use and keeps it
' in m_DbFields. The IClsDatabaseSchema methods add the unique key, foreign keys and indexes to a
' DataSet that must already hold a table named TableName. Three nested dropdown managers build the
' queries behind the customer code, organization and site pick lists, joining in the tables that
' relate each choice to the others.
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class CustomerCodeBilledAssignmentAssoc
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "Data Members"


#End Region

#Region "Constructors"

#End Region

#Region "Table Definition"

    ''' <summary>
    ''' Builds fresh metadata on every call, so changes to the returned object are not kept between
    ''' calls.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim _metaProperties As New MetaSchemaProperties
        _metaProperties.ActionClass.Add("BillingAccount")
        _metaProperties.ActionClass.Add("BilledAssignmentAccount")
        _metaProperties.ActionClass.Add("BillingCustomerCode")

        ' Both custom relationships start from SubscriberGUID, so one column points at
        ' SubscriberMain.GUID and at UserLookup.GUID. Neither relationship gets a DataSet foreign
        ' key in CreateForeignKeyConstraints.
        _metaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(Fields.SubscriberGUID), "SubscriberMain", SubscriberMain.Fields.GUID.ToString))
        _metaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(Fields.SubscriberGUID), "UserLookup", UserLookup.Fields.GUID.ToString))

        Return _metaProperties

    End Function

    ''' <summary>
    ''' TblName is the single source of the table name, which every DBField, constraint, index and
    ''' qualified Fn name below is built from.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Member names are used verbatim as column names through ToString, so renaming a member
    ''' renames the column everywhere it is referenced.
    ''' </summary>
    Public Enum Fields
        GUID
        SubscriberGUID
        OrganizationGUID
        CustomerCodeGUID
        BilledAssignmentGUID
        SiteGUID
        ChargeType
        Billing_Start_Date
        Billing_End_Date
        Configured_Customer_Code_Miscellaneous_1
        Configured_Customer_Code_Miscellaneous_2
        Configured_Customer_Code_Miscellaneous_3
        Configured_Customer_Code_Miscellaneous_4
        Configured_Customer_Code_Miscellaneous_5
    End Enum

    ''' <summary>
    ''' Adds columns in its own order (GUID, ChargeType, SiteGUID, SubscriberGUID, ...), not the
    ''' enum order. Lookups go by name, so the enum order does not matter here.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' Assigns m_DbFields before filling it, so the collection is complete only when this
        ' method returns.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        ' The third argument is True only for GUID, ChargeType, CustomerCodeGUID and
        ' BilledAssignmentGUID, and False for every other column.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' ChargeType is stored as a Byte, and its dropdown values come from the
        ' BilledAssignmentAccounts.ChargeType enum type. It is the only column marked
        ' RequiredUserEntry.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.ChargeType.ToString, True, GetType(Byte), 0, Unique.Utilities.DbFieldDefault.RequiredUserEntry, Nothing, , , "Charge Type is record is responsible for.") With {.DropdownManager = New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType))})
        ' The site dropdown's relationship filter names only CustomerCodeGUID. The organization
        ' and customer code filters also name ChargeType and each other.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.AllowNull, Site.GUIDRelationship(Nothing, True), , , "Identifies the Site.", , New SiteGUIDDropdown, , New Unique.Utilities.DBField.SchemaRelationshipFilter({Me.Fn(Fields.CustomerCodeGUID)})))
        ' Last refers to whichever field was added most recently, so this line must stay directly
        ' after the SiteGUID add or the prefix lands on another column.
        m_DbFields.Last.DropKeyPrefix = "_"
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.AllowNull, SubscriberMain.GUIDRelationship(Nothing), , , "Identifies the subscriber."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.AllowNull, OrgData.GUIDRelationship(Nothing), , , "Identifies the Organization.", , New OrganizationGUIDDropdown, , New Unique.Utilities.DBField.SchemaRelationshipFilter({Me.Fn(Fields.CustomerCodeGUID), Me.Fn(Fields.SiteGUID), Me.Fn(Fields.ChargeType)})))

        ' Customer code and organization filter on each other plus SiteGUID and ChargeType, so a
        ' change to either column can affect the other's list.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.AllowNull, BillingCustomerCode.GUIDRelationship(), , , "Relates to the customer code", , New CustomerCodeGUIDDropdown, , New Unique.Utilities.DBField.SchemaRelationshipFilter({Me.Fn(Fields.OrganizationGUID), Me.Fn(Fields.SiteGUID), Me.Fn(Fields.ChargeType)})))
        ' BilledAssignmentGUID has no relationship or dropdown at the field level. Its link to
        ' BilledAssignment exists only as the DataSet foreign key added later.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Relates to the billed assignment"))
        ' The two billing dates are separate nullable columns, and nothing in this class checks
        ' that the start date comes before the end date.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Billing_Start_Date.ToString, False, GetType(DateTime), 0, Unique.Utilities.DbFieldDefault.AllowNull, , , , "The date that the customer code starts being billed for charges related to the billed assignment."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Billing_End_Date.ToString, False, GetType(DateTime), 0, Unique.Utilities.DbFieldDefault.AllowNull, , , , "The date that the customer code stops being billed for charges related to the billed assignment."))

        ' The five miscellaneous columns are identical apart from their name: nullable strings of
        ' length 255.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Configured_Customer_Code_Miscellaneous_1.ToString, False, GetType(String), 255, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Extra information for a configured item related to a customer code."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Configured_Customer_Code_Miscellaneous_2.ToString, False, GetType(String), 255, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Extra information for a configured item related to a customer code."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Configured_Customer_Code_Miscellaneous_3.ToString, False, GetType(String), 255, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Extra information for a configured item related to a customer code."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Configured_Customer_Code_Miscellaneous_4.ToString, False, GetType(String), 255, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Extra information for a configured item related to a customer code."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Configured_Customer_Code_Miscellaneous_5.ToString, False, GetType(String), 255, Unique.Utilities.DbFieldDefault.AllowNull, , , , "Extra information for a configured item related to a customer code."))

        Return m_DbFields

    End Function

    ''' <summary>
    ''' Builds the field list on first access and returns the same collection on later calls.
    ''' </summary>
    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' GUID is the only column given a unique constraint. Everything else gets non-unique indexes.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))

    End Sub

    ''' <summary>
    ''' Deleting or updating a customer code or billed assignment row cascades to this table.
    ''' Organization and site links use Rule.None, so those parent changes are not propagated here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Unique.CAIRS.Common.Schema.BillingCustomerCode.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
        Unique.CAIRS.Common.Schema.BilledAssignment.RelateToBilledAssignmentGUID(dsNew, Me.TableName, Fn(Fields.BilledAssignmentGUID), Rule.Cascade, Rule.Cascade)
        Unique.CAIRS.Common.Schema.OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Me.Fn(Fields.OrganizationGUID), Rule.None, Rule.None)
        Site.RelateToSiteGuid(dsNew, Me.TableName, Me.Fn(Fields.SiteGUID), Rule.None, Rule.None)


    End Sub

    ''' <summary>
    ''' Indexes every GUID reference column except GUID itself, which already has its unique
    ''' constraint.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.CustomerCodeGUID))
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.BilledAssignmentGUID))
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.OrganizationGUID))
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SiteGUID))
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SubscriberGUID))
    End Sub

    ''' <summary>
    ''' Default indexer that looks up by the enum member's name. For example,
    ''' schema(Fields.SiteGUID) returns the DBField whose name is "SiteGUID".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property


    ''' <summary>
    ''' Returns the bare column name, or the table-qualified name when asked. For example, with
    ''' TableName "T", Fn(Fields.SiteGUID, True) returns "T.SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim _returnValue As String
            _returnValue = WhichField.ToString
            If IncludeTableInName = True Then _returnValue = Me.TableName & "." & _returnValue
            Return _returnValue
        End Get
    End Property

    ''' <summary>
    ''' Returns fixed placeholder text rather than a real description.
    ''' </summary>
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
    ''' Dropdown for CustomerCodeGUID that lists customer codes together with their associated
    ''' organization and site.
    ''' </summary>
    Public Class CustomerCodeGUIDDropdown : Inherits ChargeTypeDropdownHelper.DropdownManagerBase

        Public Sub New()
            Initialize()
        End Sub
        ''' <summary>
        ''' The arguments arrive as organization, site, customer code, while the loader constructor
        ''' takes customer code, organization, site and charge type. Keep both orders in mind when
        ''' passing names through.
        ''' </summary>
        Public Sub New(ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnCustomerCodeGuid As String)
            Initialize(p_fnOrgGuid, p_fnSiteGuid, p_fnCustomerCodeGuid)
        End Sub

        ''' <summary>
        ''' The Using block disposes the loader after Load has produced the DataTable that is
        ''' returned.
        ''' </summary>
        Public Overrides Function CustomDropdown(dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
            Using _dropdown As New DropdownByCriteria(dropArgs, Me.FnCustomerCodeGuid, Me.FnOrgGuid, Me.FnSiteGuid, Me.FnChargeType)
                Return _dropdown.Load
            End Using
        End Function


        ''' <summary>
        ''' The loader's Schema supplies the table and column names. Main is joined as the customer
        ''' code table.
        ''' </summary>
        Friend Class DropdownByCriteria : Inherits ChargeTypeDropdownHelper.DropdownLoaderBase

            Public Sub New(ByVal p_dropArgs As Unique.Utilities.DBField.CustomDropdownArgs, ByVal p_fnCustomerCodeGuid As String, ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnChargeType As String)
                MyBase.New(p_dropArgs, p_fnCustomerCodeGuid, p_fnOrgGuid, p_fnSiteGuid, p_fnChargeType)

            End Sub
#Region "Dropdown Manager Routines"

            ''' <summary>
            ''' Customer codes are the driving table, so codes without any organization or site link
            ''' still appear through the left outer joins.
            ''' </summary>
            Protected Overrides Function GetPrimaryTable() As String
                Return Schema.Main.TableOrViewName
            End Function
            ''' <summary>
            ''' The literal table names used here ("BillingCustomerCode", "OrgData", "Site" and the
            ''' two association tables) must match the names that BuildJoins produces from Schema.
            ''' </summary>
            Protected Overrides Function GetSelectFieldList() As System.Collections.Generic.List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                Dim fieldList As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                ' GUID and Customer_Code come from the primary table, so they are read directly
                ' even on the initial load.
                fieldList.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateWithTable("BillingCustomerCode", "GUID"))
                fieldList.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateWithTable("BillingCustomerCode", "Customer_Code"))

                ' On the initial load BuildJoins puts only the primary table in the query, so
                ' every column from a joined table goes through BuildFieldOrEmpty with this flag.
                Dim isInitLoad As Boolean = IsInitialLoad()
                'Organization
                fieldList.Add(BuildFieldOrEmpty("CustomerCodeOrganizationAssoc", "OrganizationGUID", isInitLoad, String.Empty, True))

                ' A code linked to two organizations and three sites comes back as six rows,
                ' because the organization and site joins multiply each other.
                fieldList.Add(BuildFieldOrEmpty("OrgData", "Organization_Name", isInitLoad))
                fieldList.Add(BuildFieldOrEmpty("OrgData", "Organization_Path", isInitLoad))

                'Site
                fieldList.Add(BuildFieldOrEmpty("CustomerCodeSiteAssoc", "SiteGUID", isInitLoad, String.Empty, True))
                fieldList.Add(BuildFieldOrEmpty("Site", "Site", isInitLoad))
                Return fieldList
            End Function
            ''' <summary>
            ''' Builds the FROM clause. The initial load uses only the customer code table, and any
            ''' other load chains the organization and site associations with left outer joins.
            ''' </summary>
            Protected Overrides Sub BuildJoins(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
                If IsInitialLoad() Then
                    sqlBuilder.Append(Schema.Main.TableOrViewName)
                    Exit Sub
                End If

                'Organization 
                sqlBuilder.AddLeftOuterJoin(Schema.Main.TableOrViewName, Schema.Main.FnGUID, Schema.OrgAssoc.TableOrViewName, Schema.OrgAssoc.FnCustomerCodeGUID, True)
                ' Joins the association's OrganizationGUID to OrgData, which supplies
                ' Organization_Name and Organization_Path.
                sqlBuilder.AddLeftOuterJoin(Schema.OrgAssoc.TableOrViewName, Schema.OrgAssoc.FnOrganizationGUID, Schema.OrgData.TableOrViewName, Schema.OrgData.FnGUID)

                'Site
                sqlBuilder.AddLeftOuterJoin(Schema.Main.TableOrViewName, Schema.Main.FnGUID, Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnCustomerCodeGUID)
                ' Joins the site association to the site data table that supplies the Site column.
                sqlBuilder.AddLeftOuterJoin(Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnSiteGUID, Schema.SiteData.TableOrViewName, Schema.SiteData.FnGUID)

            End Sub

#End Region

        End Class

    End Class

    ''' <summary>
    ''' Dropdown for OrganizationGUID that lists organizations and the customer codes linked to
    ''' them.
    ''' </summary>
    Public Class OrganizationGUIDDropdown : Inherits ChargeTypeDropdownHelper.DropdownManagerBase

        Public Sub New()
            Initialize()
        End Sub
        Public Sub New(ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnCustomerCodeGuid As String)
            Initialize(p_fnOrgGuid, p_fnSiteGuid, p_fnCustomerCodeGuid)
        End Sub

        Public Overrides Function CustomDropdown(dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
            Using _dropdown As New DropdownByCriteria(dropArgs, Me.FnCustomerCodeGuid, Me.FnOrgGuid, Me.FnSiteGuid, Me.FnChargeType)
                ' Sorts by the table-qualified organization name, taken from the same Schema used
                ' to build the query.
                _dropdown.FnPrimarySortField = _dropdown.Schema.OrgData.FnOrganizationName(True)
                Return _dropdown.Load
            End Using
        End Function

        Friend Class DropdownByCriteria : Inherits ChargeTypeDropdownHelper.DropdownLoaderBase

            Public Sub New(ByVal p_dropArgs As Unique.Utilities.DBField.CustomDropdownArgs, ByVal p_fnCustomerCodeGuid As String, ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnChargeType As String)
                MyBase.New(p_dropArgs, p_fnCustomerCodeGuid, p_fnOrgGuid, p_fnSiteGuid, p_fnChargeType)
            End Sub

#Region "Dropdown Manager Routines"

            Protected Overrides Function GetPrimaryTable() As String
                ' Organizations drive this query, so organizations without any customer code link
                ' are still listed.
                Return Schema.OrgData.TableOrViewName
            End Function
            Protected Overrides Function GetSelectFieldList() As System.Collections.Generic.List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

                ' The organization dropdown settings decide the display layout and optional
                ' columns. They are disposed when the field list is returned.
                Using orgSetting As New Common.Helpers.DAOCore.Organization.Dropdown
                    Dim fieldList As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                    fieldList.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateWithTable("OrgData", "GUID"))

                    ' The combined display expression is added second, right after GUID, under the
                    ' alias DataVALUE.
                    fieldList.Add(BuildPrimaryDisplayField(orgSetting))

                    Dim isInitLoad As Boolean = IsInitialLoad()
                    ' The path gets its own column only when it is kept separate. Otherwise
                    ' BuildPrimaryDisplayField folds it into the display text.
                    If orgSetting.ShouldSeparatePathAndName Then
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Organization_Path", isInitLoad))
                    End If

                    If orgSetting.ShouldIncludeMiscFields Then
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Org_Misc_1", isInitLoad))
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Org_Misc_2", isInitLoad))
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Org_Misc_3", isInitLoad))
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Org_Misc_4", isInitLoad))
                        fieldList.Add(BuildFieldOrEmpty("OrgData", "Org_Misc_5", isInitLoad))
                    End If

                    ' Exposes the linked customer code so the list can be matched against the
                    ' record's CustomerCodeGUID value.
                    fieldList.Add(BuildFieldOrEmpty("CustomerCodeOrganizationAssoc", "CustomerCodeGUID", isInitLoad, String.Empty, True))
                    fieldList.Add(BuildFieldOrEmpty("BillingCustomerCode", "Customer_Code", isInitLoad))


                    ' The site column is added only when the site joins below exist, that is, on a
                    ' non-initial load with a non-empty site GUID in the model.
                    If Not isInitLoad Then
                        'Add site field to allow filtering by entered value.
                        Dim _siteGuid As Guid = GetSiteGuidFromModel()
                        ' Must use the same condition as BuildJoins. If a site field is selected
                        ' without the site joins, the query would reference a table that is not
                        ' joined.
                        If _siteGuid <> Guid.Empty Then
                            fieldList.Add(BuildFieldOrEmpty(Schema.SiteData.TableOrViewName, Schema.SiteData.FnSite, isInitLoad))
                        End If
                    End If

                    Return fieldList
                End Using
            End Function
            ''' <summary>
            ''' Builds one SQL string expression and returns it as a single select field.
            ''' </summary>
            Private Function BuildPrimaryDisplayField(ByVal orgSetting As Common.Helpers.DAOCore.Organization.Dropdown) As Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField

                'Optionally include the organization code
                Dim returnValue As String = String.Empty
                ' The code is wrapped by ReturnIsNull with an empty-string fallback so that a
                ' missing code does not affect the rest of the text.
                If orgSetting.ShouldIncludeCodeWithName Then
                    returnValue = Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(Schema.OrgData.FnCode(True), "''")
                    returnValue &= " + ' - ' + "
                End If

                ' For example, with the code shown and the path not separated, the result is
                ' ReturnIsNull(code,'') + ' - ' + name + ' ~~~ ' + ReturnIsNull(path,'').
                returnValue &= Schema.OrgData.FnOrganizationName(True)
                If orgSetting.ShouldSeparatePathAndName = False Then
                    returnValue &= " + ' ~~~ ' + "
                    returnValue &= Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(Schema.OrgData.FnOrganizationPath(True), "''")
                End If

                ' DataVALUE is the alias that the display expression is returned under.
                Return Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(returnValue, "DataVALUE")
            End Function

            ''' <summary>
            ''' The initial load reads only OrgData. Otherwise organizations are joined through
            ''' their customer code association, and site tables are joined only when the model
            ''' holds a site GUID.
            ''' </summary>
            Protected Overrides Sub BuildJoins(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
                If IsInitialLoad() Then
                    sqlBuilder.Append(Schema.OrgData.TableOrViewName)
                    Exit Sub
                End If


                sqlBuilder.AddLeftOuterJoin(Schema.OrgData.TableOrViewName, Schema.OrgData.FnGUID, Schema.OrgAssoc.TableOrViewName, Schema.OrgAssoc.FnOrganizationGUID, True)
                ' The association's CustomerCodeGUID is joined to the customer code table, which
                ' supplies Customer_Code.
                sqlBuilder.AddLeftOuterJoin(Schema.OrgAssoc.TableOrViewName, Schema.OrgAssoc.FnCustomerCodeGUID, Schema.Main.TableOrViewName, Schema.Main.FnGUID)

                ' The model is read again here, so this result must match the check in
                ' GetSelectFieldList for the select list and joins to agree.
                Dim _siteGuid As Guid = GetSiteGuidFromModel()
                If _siteGuid <> Guid.Empty Then
                    ' Reaches sites through the customer code's site association, so the site
                    ' filter applies to organizations only by way of their customer codes.
                    sqlBuilder.AddLeftOuterJoin(Schema.Main.TableOrViewName, Schema.Main.FnGUID, Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnCustomerCodeGUID)
                    sqlBuilder.AddLeftOuterJoin(Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnSiteGUID, Schema.SiteData.TableOrViewName, Schema.SiteData.FnGUID)
                End If

            End Sub

#End Region
        End Class

    End Class

    ''' <summary>
    ''' Dropdown for SiteGUID that lists sites with their path and, when a customer code is chosen,
    ''' the codes linked to each site.
    ''' </summary>
    Public Class SiteGUIDDropdown : Inherits ChargeTypeDropdownHelper.DropdownManagerBase

        Public Sub New()
            Initialize()
        End Sub
        Public Sub New(ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnCustomerCodeGuid As String)
            Initialize(p_fnOrgGuid, p_fnSiteGuid, p_fnCustomerCodeGuid)
        End Sub

        Public Overrides Function CustomDropdown(dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
            Using _dropdown As New DropdownByCriteria(dropArgs, Me.FnCustomerCodeGuid, Me.FnOrgGuid, Me.FnSiteGuid, Me.FnChargeType)
                ' Sorts by the table-qualified site name.
                _dropdown.FnPrimarySortField = _dropdown.Schema.SiteData.FnSite(True)
                Return _dropdown.Load
            End Using
        End Function
        Friend Class DropdownByCriteria : Inherits ChargeTypeDropdownHelper.DropdownLoaderBase
            Public Sub New(ByVal p_dropArgs As Unique.Utilities.DBField.CustomDropdownArgs, ByVal p_fnCustomerCodeGuid As String, ByVal p_fnOrgGuid As String, ByVal p_fnSiteGuid As String, ByVal p_fnChargeType As String)
                MyBase.New(p_dropArgs, p_fnCustomerCodeGuid, p_fnOrgGuid, p_fnSiteGuid, p_fnChargeType)
            End Sub
#Region "Dropdown Manager Routines"

            ''' <summary>
            ''' Sites drive this query, so sites without any customer code link are still listed.
            ''' </summary>
            Protected Overrides Function GetPrimaryTable() As String
                Return Schema.SiteData.TableOrViewName
            End Function
            Protected Overrides Function GetSelectFieldList() As System.Collections.Generic.List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                Dim fieldList As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

                ' Site GUID and name come from the primary table and are read directly on every
                ' load.
                fieldList.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateWithTable(Schema.SiteData.TableOrViewName, Schema.SiteData.FnGUID))
                fieldList.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateWithTable(Schema.SiteData.TableOrViewName, Schema.SiteData.FnSite))

                Dim isInitLoad As Boolean = IsInitialLoad()
                ' The site path lives in a joined table, so it goes through BuildFieldOrEmpty like
                ' the other joined columns.
                fieldList.Add(BuildFieldOrEmpty(Schema.SitePath.TableOrViewName, Schema.SitePath.FnSitePath, isInitLoad))

                If Not isInitLoad Then 'We are joining to the code table so we cannot be in a Load value case.
                    'Add code field to allow filtering by entered value.
                    Dim _codeGuid As Guid = GetCustomerCodeGuidFromModel()
                    ' Must use the same condition as in BuildJoins, because the customer code
                    ' column is valid only when the site association and code tables are joined.
                    If _codeGuid <> Guid.Empty Then
                        fieldList.Add(BuildFieldOrEmpty(Schema.Main.TableOrViewName, Schema.Main.FnCustomerCode, isInitLoad))
                    End If
                End If
                Return fieldList
            End Function
            ''' <summary>
            ''' The initial load uses only the site table. Otherwise the site path is always joined,
            ''' and the code tables are joined only when the model holds a customer code GUID.
            ''' </summary>
            Protected Overrides Sub BuildJoins(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
                If IsInitialLoad() Then
                    sqlBuilder.Append(Schema.SiteData.TableOrViewName)
                    Exit Sub
                End If

                ' The site path table shares the site's GUID, so each site matches its path row on
                ' equal GUIDs.
                sqlBuilder.AddLeftOuterJoin(Schema.SiteData.TableOrViewName, Schema.SiteData.FnGUID, Schema.SitePath.TableOrViewName, Schema.SitePath.FnGUID, True)

                Dim _codeGuid As Guid = GetCustomerCodeGuidFromModel()
                If _codeGuid <> Guid.Empty Then
                    'Join the code table to allow filtering by entered value.
                    sqlBuilder.AddLeftOuterJoin(Schema.SiteData.TableOrViewName, Schema.SiteData.FnGUID, Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnSiteGUID)
                    ' A site linked to several customer codes produces one row per code once these
                    ' joins apply.
                    sqlBuilder.AddLeftOuterJoin(Schema.SiteAssoc.TableOrViewName, Schema.SiteAssoc.FnCustomerCodeGUID, Schema.Main.TableOrViewName, Schema.Main.FnGUID)
                End If

            End Sub

#End Region


        End Class

    End Class

#End Region

End Class

End Namespace
