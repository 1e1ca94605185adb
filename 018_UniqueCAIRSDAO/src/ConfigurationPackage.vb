' Builds the data access for configuration packages and handles three custom actions that link
' packages to organizations. The tree action loads every organization with its level name and a
' count of direct links to the package. It then spreads access down to descendants and splits the
' rows into root and non-root tables joined by relations. The begin action loads the package's
' existing link rows into the model state's DataSet. The update action writes that DataSet back
' through an adapter whose select command reads the whole link table.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Data.Common

Public Class ConfigurationPackage
    Inherits DAOBase

    ''' <summary>
    ''' Column name of the computed link count from the tree query: 1 marks a direct link, and
    ''' GetchildGUID writes 2 for inherited access.
    ''' </summary>
    Const HasAccess As String = "HasAccess"
    ''' <summary>
    ''' Boolean column that Do_OrgAssocTree adds after the fill; it is never a database column.
    ''' </summary>
    Const IsAccessable As String = "IsAccessable"

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared so the constructor can call it while passing settings to MyBase.New, which runs
    ''' before any instance member is ready.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim ds As New DAOBaseHelper(New Actions.ConfigurationPackage, "Configuration Package")
        ds.PrimarySortField = Schema.ConfigurationPackage.Fields.Package_Name.ToString
        ds.SourceSchema = New Schema.ConfigurationPackage
        ds.Displays.InsertUpdate = "ConfigurationPackage.InsertUpdate"
        ds.Displays.List = "ConfigurationPackage.List"
        Return ds
    End Function

    ''' <summary>
    ''' Maps the three org-association action keys to handlers, and any other key falls through to
    ''' the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "ConfigurationPackage.SelectOrgAssoc"
                Do_OrgAssocTree(p_modelState)
            Case "ConfigurationPackage.SelectOrgAssoc.BEGIN"
                Do_OrgAssocInsertBegin(p_modelState)
            Case "ConfigurationPackage.UpdateOrgAssoc"
                Do_OrgAssocInsert(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The AccountGUID entry is read through ToString, so it may hold either a string or a Guid
    ''' here, unlike Do_OrgAssocTree, which casts it straight to Guid.
    ''' </summary>
    Private Sub Do_OrgAssocInsertBegin(ByVal p_modelState As ModelState)
        'Get account guid
        Dim accountGUID As Guid = New Guid(p_modelState.HashTable("AccountGUID").ToString)

        'Set up variables
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim dsOrgAssocs As New DataSet()

        Dim SelectCommand As DbCommand = GetAccountOrgAssocCommand(doHelper, accountGUID)
        ' The DataSet left in the model state here is what the later UpdateOrgAssoc action hands
        ' to DbDataAdapter.Update.
        dsOrgAssocs = doHelper.DB.ExecuteDataSet(SelectCommand)

        'Set return Values in HashTable
        p_modelState.HashTable("DataSet") = dsOrgAssocs
    End Sub

    ''' <summary>
    ''' The guid passed as accountGUID is compared with the PackageGUID column, so the rows returned
    ''' are the organization links for that package.
    ''' </summary>
    Private Function GetAccountOrgAssocCommand(ByVal doHelper As DAOHelper, ByVal accountGUID As Guid) As DbCommand
        Dim tableSchema As New Schema.ConfigurationPackageOrgAssoc()

        Dim cBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        cBuilder.AddRawSQLText("SELECT " & tableSchema.TableName & ".*")
        cBuilder.AddRawSQLText(" FROM " & tableSchema.TableName)
        cBuilder.AddRawSQLText(" WHERE ")
        cBuilder.AddSQLExpression(tableSchema.Fn(Schema.ConfigurationPackageOrgAssoc.Fields.PackageGUID, True), "=", tableSchema.Fn(Schema.ConfigurationPackageOrgAssoc.Fields.PackageGUID), accountGUID, DbType.Guid, True)

        ' The guid is added as a DbType.Guid parameter on the builder rather than pasted into the
        ' text.
        Return cBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Uses the row states in the model state's DataSet, so only rows that were added, changed or
    ''' deleted since the load are sent to the database.
    ''' </summary>
    Private Sub Do_OrgAssocInsert(ByVal p_modelState As ModelState)
        Dim numRowsAffected As Integer
        Dim dataAdapterUpdate As DbDataAdapter

        ' ----------------------------Set up variables--------------------
        Dim doHelper As DAOHelper = New DAOHelper()
        Dim tableschema As New ConfigurationPackageOrgAssoc()

        ' The command-builder adapter derives insert, update and delete commands from the select
        ' command set below, so that select must cover the whole table and its key.
        dataAdapterUpdate = doHelper.GetAdapterWithCommandBuilder()
        Dim dbcon As DbConnection = doHelper.DB.CreateConnection()

        ' ------------------------ -The update command--------------------------
        Dim cBuilder_Update As New DAOHelper.DAOCommandBuilder(doHelper)
        cBuilder_Update.AddRawSQLText("Select * from " & tableschema.TableName)

        dataAdapterUpdate.SelectCommand = cBuilder_Update.BuildDbCommand(True)
        dataAdapterUpdate.SelectCommand.Connection = dbcon

        ' ------------------------ Execute --------------------
        numRowsAffected = dataAdapterUpdate.Update(DirectCast(p_modelState.HashTable("DataSet"), DataSet))

    End Sub

    ''' <summary>
    ''' Builds a tree of all organizations for one package and flags which ones the package reaches,
    ''' directly or through an ancestor.
    ''' </summary>
    Private Sub Do_OrgAssocTree(ByVal p_modelState As ModelState)
        'Get account guid
        Dim accountGUID As Guid = CType(p_modelState.HashTable("AccountGUID"), Guid)

        'Set up variables
        Dim doHelper As DAOHelper = New DAOHelper()
        Dim tableschemaAccount As New ConfigurationPackageOrgAssoc()
        Dim tableschema As New OrgData()
        Dim TableSchemaOrgLevel As New Schema.OrgLevel
        ' VB gives each variable in this list its own new DataSet.
        Dim ds, dsReturn As New DataSet

        Dim dataAdapter As DbDataAdapter = doHelper.GetAdapterWithCommandBuilder()
        Dim dbcon2 As DbConnection = doHelper.DB.CreateConnection()

        Dim cBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        cBuilder.AddRawSQLText("SELECT " & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.GUID))
        cBuilder.AddRawSQLText("," & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.ParentGUID))
        cBuilder.AddRawSQLText("," & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.Organization_Name))
        ' Correlated subqueries add a LevelName text column and a HasAccess count of link rows for
        ' this package per organization.
        cBuilder.AddRawSQLText(",(SELECT " & TableSchemaOrgLevel.TableName & "." & TableSchemaOrgLevel.Fn(Schema.OrgLevel.Fields.LevelName))
        cBuilder.AddRawSQLText(" FROM " & TableSchemaOrgLevel.TableName & " ")
        cBuilder.AddRawSQLText("WHERE " & TableSchemaOrgLevel.TableName & "." & TableSchemaOrgLevel.Fn(Schema.OrgLevel.Fields.LevelNumber) & " = ")
        cBuilder.AddRawSQLText(tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.Organization_Level) & ") AS LevelName ,")
        cBuilder.AddRawSQLText(tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.Organization_Level) & ", ")
        cBuilder.AddRawSQLText("(SELECT count(*) FROM " & tableschemaAccount.TableName & " ")
        cBuilder.AddRawSQLText("WHERE " & tableschemaAccount.Fn(ConfigurationPackageOrgAssoc.Fields.OrganizationGUID) & " = " & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.GUID) & " ")
        ' Here the guid is written into the SQL text as a quoted string, not bound as a parameter.
        cBuilder.AddRawSQLText("AND " & tableschemaAccount.Fn(ConfigurationPackageOrgAssoc.Fields.PackageGUID) & " = '" & accountGUID.ToString & "') AS HasAccess ")
        cBuilder.AddRawSQLText("FROM " & tableschema.TableName & " ORDER BY " & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.Organization_Level))
        cBuilder.AddRawSQLText(" , " & tableschema.TableName & "." & tableschema.Fn(OrgData.Fields.Organization_Name))

        dataAdapter.SelectCommand = cBuilder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbcon2
        dataAdapter.Fill(ds)

        ' Table 0 holds every organization, ordered by level and then by name.
        Dim dtOrgs As DataTable = ds.Tables(0)
        dtOrgs.Columns.Add(IsAccessable, GetType(Boolean))

        Dim dtEmptyRoots As New DataTable
        Dim dtEmptyNonRoots As New DataTable

        ' Clone copies the columns, including IsAccessable, but no rows.
        dtEmptyRoots = dtOrgs.Clone
        dtEmptyNonRoots = dtOrgs.Clone

        Dim dsOrgs As New DataSet
        Dim hash_isAccessable As New Hashtable

        Dim dr As DataRow
        Dim rGUID As Guid
        ' Example: org A has HasAccess 1 and its child B has 0, so B becomes 2 and both get
        ' IsAccessable True. A grandchild C that has 1 keeps 1 but is still marked accessible when
        ' reached from A.
        For Each dr In dtOrgs.Rows
            If CType(dr.Item(HasAccess), Integer) = 1 Then
                dr.Item(IsAccessable) = True
                rGUID = New Guid(dr(tableschema.Fn(OrgData.Fields.GUID)).ToString)
                GetchildGUID(dtOrgs, rGUID)
            End If

        Next

        For Each row As DataRow In dtOrgs.Rows
            ' Rows that no directly linked ancestor reached still hold DBNull and become False, so
            ' every row leaves with a real Boolean.
            If row.Item(IsAccessable) Is DBNull.Value Then
                row.Item(IsAccessable) = False
            End If
            ' A row with a null ParentGUID is a root and every other row is a non-root.
            If Not (row(tableschema.Fn(OrgData.Fields.ParentGUID)) Is DBNull.Value) Then
                dtEmptyNonRoots.ImportRow(row)
            Else
                dtEmptyRoots.ImportRow(row)
            End If
        Next

        dtEmptyNonRoots.TableName = "NonRootOrgs"
        dtEmptyRoots.TableName = "RootOrgs"

        ' Setting the GUID primary key throws if a GUID repeats within either table.
        dtEmptyRoots.PrimaryKey = New DataColumn() {dtEmptyRoots.Columns(OrgData.Fields.GUID.ToString())}
        dtEmptyNonRoots.PrimaryKey = New DataColumn() {dtEmptyNonRoots.Columns(OrgData.Fields.GUID.ToString())}

        dsReturn.Tables.Add(dtEmptyNonRoots)
        dsReturn.Tables.Add(dtEmptyRoots)

        ' Passing False creates no constraints, so a non-root whose parent is missing from the
        ' tables is still allowed. The first relation links roots to their direct children, and
        ' the second links non-roots to non-roots and is named after the Name field.
        dsReturn.Relations.Add(OrgData.Fields.ParentGUID.ToString(), dtEmptyRoots.Columns(OrgData.Fields.GUID.ToString()), dtEmptyNonRoots.Columns(OrgData.Fields.ParentGUID.ToString()), False)
        dsReturn.Relations.Add(OrgData.Fields.Name.ToString(), dtEmptyNonRoots.Columns(OrgData.Fields.GUID.ToString()), dtEmptyNonRoots.Columns(OrgData.Fields.ParentGUID.ToString()), False)

        ' Callers get the root table name from this entry to find where the tree starts.
        p_modelState.HashTable.Add("RootTableName", dtEmptyRoots.TableName)
        p_modelState.HashTable.Add("DataSet", dsReturn)
    End Sub

    ''' <summary>
    ''' Marks every descendant of p_GUID as accessible (IsAccessable True), and as inherited
    ''' (HasAccess 2) where it has no direct assignment of its own. Recursion
    ''' goes as deep as the tree, so a ParentGUID cycle would never end.
    ''' </summary>
    Private Sub GetchildGUID(ByRef dtOrgs As DataTable, ByVal p_GUID As Guid)
        ' A new OrgData is made only to resolve column names through Fn.
        Dim objOrgData As New OrgData

        Dim dr As DataRow
        ' The filter compares ParentGUID with the guid as quoted text; each match is updated and
        ' then recursed into, depth first.
        For Each dr In dtOrgs.Select(objOrgData.Fn(Schema.OrgData.Fields.ParentGUID) & " = '" & p_GUID.ToString & "'")
            If CType(dr.Item(HasAccess), Integer) = 0 Then
                dr.Item(HasAccess) = 2
            End If
            dr.Item(IsAccessable) = True
            GetchildGUID(dtOrgs, New Guid(dr(objOrgData.Fn(Schema.OrgData.Fields.GUID)).ToString))
        Next
    End Sub

End Class
