' Serves the data access for site records: it reads and writes the link between sites and one
' associated record, blocks deletion of sites that users still reference, and builds a site
' hierarchy for lists and dropdowns. Custom action keys are routed to the by-association select
' and update. The update reads back the DataSet that the select stored in the model state's hash
' table. The list path runs the site-tree steps in a fixed order: load sites, load level lookup,
' split into root and non-root tables, then relate them. The finished tree DataSet is stored under
' "SiteTree_Dataset", where BuildSiteDropdownFromLoadedSiteTree later reads it.
Imports System.Data.Common
Imports Unique
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Public Class Site
  Inherits DAOBase

  Public Sub New()
    MyBase.New(GetSettings())
  End Sub 'New

  ''' <summary>
  ''' Builds the settings handed to the base constructor: the action key parent is the name of the
  ''' Site actions type, lists sort on the site name field, and the named display is used for insert
  ''' and update.
  ''' </summary>
  Private Shared Function GetSettings() As DAOBaseHelper
    Dim actionKeyParent As String = GetType(CAIRS.Common.Actions.Site).Name
    Dim daoSettings As New DAOBaseHelper(New CAIRS.Common.Actions.Site, actionKeyParent)

    daoSettings.PrimarySortField = CAIRS.Common.Schema.Site.Fields.Site.ToString
    daoSettings.SourceSchema = New CAIRS.Common.Schema.Site
    daoSettings.Displays.InsertUpdate = "Site.InsertUpdate"
    Return daoSettings

  End Function 'GetSettings

  ''' <summary>
  ''' Handles only the two association action keys; every other key goes to the base class
  ''' unchanged.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

    Select Case p_modelState.ActionKey
      Case "Site.SELECT.ByAssoc" : DoSelectByAssociation(p_modelState)
      Case "Site.UPDATE.ByAssoc" : DoUpdateByAssociation(p_modelState)
      Case Else : MyBase.ManageCustomActionKey(p_modelState)
    End Select

  End Sub 'ManageCustomActionKey

  ''' <summary>
  ''' Expects "Field_Name" and a Guid under "GUID" in the hash table; a missing key or a non-Guid
  ''' value makes the ToString or DirectCast throw.
  ''' </summary>
  Private Sub DoSelectByAssociation(p_modelState As ModelState)

    Dim associationFieldName As String = p_modelState.HashTable("Field_Name").ToString
    Dim associationFieldGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
    Dim s As New CAIRS.Common.Schema.Site
    Dim si As Search.Item
    si = New Search.Item( _
      associationFieldName, _
      "=", _
      associationFieldGUID, _
      DbType.Guid)

    Dim fields As String = s.Fn(CAIRS.Common.Schema.Site.Fields.GUID, False)
    Dim fldSiteName As String = s.Fn(CAIRS.Common.Schema.Site.Fields.Site, False)

    Dim sFieldsForQuery As String = fields & "," & associationFieldName & "," & fldSiteName

    ' First table: the sites linked to the given record, with their key, the association column
    ' and the name, sorted by name.
    Dim dtSites As DataTable = DoSelectWithoutDisplay(s.TableName, si, False, " ORDER BY " & fldSiteName, 0, sFieldsForQuery)
    CAIRS.Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(dtSites, True)
    Dim ds As New DataSet()
    ds.Tables.Add(dtSites)

    ' Second query is not limited to the given record: it returns the key of every site whose
    ' association column holds any value.
    si = New Search.Item( _
      associationFieldName, _
      " IS NOT ", _
      DBNull.Value, _
      DbType.Guid)
    Dim dtIsSomeRecords As DataTable = DoSelectWithoutDisplay(s.TableName, si, False, Nothing, 0, fields)
    ' Renamed so callers can tell it apart from the site table, which keeps the schema table name.
    dtIsSomeRecords.TableName = "RecordsInUse"
    ds.Tables.Add(dtIsSomeRecords)

    ' The same DataSet is expected back under "DataSet" by DoUpdateByAssociation.
    p_modelState.HashTable("DataSet") = ds

  End Sub

  ''' <summary>
  ''' Applies the row changes in the DataSet from DoSelectByAssociation to the database, one UPDATE
  ''' per deleted or added row; modified and unchanged rows are skipped.
  ''' </summary>
  Private Sub DoUpdateByAssociation(p_modelState As ModelState)

    Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
    Dim s As New CAIRS.Common.Schema.Site
    Dim dt As DataTable = ds.Tables(s.TableName)

    Dim associationFieldName As String = String.Empty
    Dim primaryKeyFieldName As String = s.Fn(CAIRS.Common.Schema.Site.Fields.GUID, False)
    ' The association column is the first Guid-typed column that is not the primary key. For
    ' example, with columns GUID, Switch_GUID and Site, the value is Switch_GUID.
    For Each col As DataColumn In dt.Columns
      If col.DataType Is GetType(Guid) Then
        If col.ColumnName <> primaryKeyFieldName Then
          associationFieldName = col.ColumnName
          Exit For
        End If
      End If
    Next
    If associationFieldName = String.Empty Then
      Throw New ApplicationException("Failed to locate related record field.")
    End If

    ' Both commands are built once with Guid.Empty placeholders, and their parameters are
    ' overwritten for each row by position.
    Using daoHelper As New DAOHelper
      Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)

      builder.AddRawSQLText("UPDATE ")
      builder.AddRawSQLText(s.TableName)
      builder.AddRawSQLText(" SET ")
      ' Parameter 0 of the first command is the value to set and parameter 1 is the site key in
      ' the WHERE.
      builder.AddSQLExpression(associationFieldName, "=", Guid.Empty, DbType.Guid)
      builder.AddRawSQLText(" WHERE ")
      builder.AddSQLExpression(primaryKeyFieldName, "=", Guid.Empty, DbType.Guid)
      Dim cmdInsertSite As DbCommand = builder.BuildDbCommand(True)

      builder = New DAOHelper.DAOCommandBuilder(daoHelper)
      builder.AddRawSQLText("UPDATE ")
      builder.AddRawSQLText(s.TableName)
      builder.AddRawSQLText(" SET ")
      ' No value is given for the null assignment, and the loop sets parameter 0 of this command
      ' to the site key. The code therefore relies on the WHERE value being the only parameter.
      builder.AddSQLNullExpression(associationFieldName, "=")
      builder.AddRawSQLText(" WHERE ")
      builder.AddSQLExpression(primaryKeyFieldName, "=", Guid.Empty, DbType.Guid)
      Dim cmdUpdateSiteNull As DbCommand = builder.BuildDbCommand(True)

      ' Both ordinals are read once from the table so each row can be read by index.
      Dim usaPrimaryKeyTableIndex As Integer = dt.Columns(s.Fn(CAIRS.Common.Schema.Site.Fields.GUID, False)).Ordinal
      Dim usaForeignKeyTableIndex As Integer = dt.Columns(associationFieldName).Ordinal
      Dim recCount As Integer
      For Each dr As DataRow In dt.Rows
        ' A deleted row's current values can no longer be read, so the key comes from the Original
        ' version. The site is then unlinked by setting its association column to NULL.
        If dr.RowState = DataRowState.Deleted Then
          Dim siteGuid As Guid = DirectCast(dr(usaPrimaryKeyTableIndex, DataRowVersion.Original), Guid)
          cmdUpdateSiteNull.Parameters.Item(0).Value = siteGuid
          recCount = daoHelper.DB.ExecuteNonQuery(cmdUpdateSiteNull)
        ElseIf dr.RowState = DataRowState.Added Then
          Dim usaSiteGUID As Guid = DirectCast(dr(usaPrimaryKeyTableIndex), Guid)
          Dim primaryKeyGUID As Guid = DirectCast(dr(usaForeignKeyTableIndex), Guid)
          cmdInsertSite.Parameters.Item(0).Value = primaryKeyGUID
          cmdInsertSite.Parameters.Item(1).Value = usaSiteGUID
          recCount = daoHelper.DB.ExecuteNonQuery(cmdInsertSite)
        End If
      Next

    End Using

  End Sub

  ''' <summary>
  ''' Runs only after a delete has failed with a database error. When user-site links exist, the
  ''' generic error is replaced by a message explaining why the site cannot be deleted.
  ''' </summary>
  Protected Overrides Sub DoDelete_ManageDbException(ex As System.Data.Common.DbException, daoHelper As DAOHelper, deleteRecordGuid As Guid)
    If IsAnyUserSiteAssoc(deleteRecordGuid) Then
      Throw New UniqueException("One or more users is associated with this site.  A site cannot be deleted until all references to the site are also deleted.")
    Else
      MyBase.DoDelete_ManageDbException(ex, daoHelper, deleteRecordGuid)
    End If
  End Sub

  ''' <summary>
  ''' Issues SELECT TOP 1 on the user-site association table for the given site. The result is
  ''' negated through GuidHelper, so a returned site key yields True.
  ''' </summary>
  Private Function IsAnyUserSiteAssoc(p_siteGUID As Guid) As Boolean
    Dim us As New CAIRS.Common.Schema.UserSiteAssociation
    Dim mgr As IDAOManager = DAOFactory.CreateGeneralDAOManager
    Dim cmdB As ICommandBuilder = mgr.CreateCommandBuilder
    cmdB.AddSelectClause()
    cmdB.AddTopClause(1)
    cmdB.AddRawSQLText(us.Fn(CAIRS.Common.Schema.UserSiteAssociation.Fields.SiteGuid))
    cmdB.AddFromClause()
    cmdB.AddRawSQLText(us.TableName)
    cmdB.AddWhereClause()
    cmdB.AddSQLExpression(us.Fn(CAIRS.Common.Schema.UserSiteAssociation.Fields.SiteGuid), "=", p_siteGUID, DbType.Guid)
    Using cmdSelect As DbCommand = cmdB.BuildDbCommand(True)
      Dim result As Object = mgr.ExecutionManager.ExecuteScalar(cmdSelect)
      Return Not GuidHelper.IsGuidValueEmpty(result)
    End Using
  End Function

  ''' <summary>
  ''' Lists are always returned as the site tree rather than a flat result.
  ''' </summary>
  Protected Overrides Sub DoList(p_modelState As ModelState)

    DoSiteTree(p_modelState)

  End Sub

  ''' <summary>
  ''' Loading both tables shares one DAOHelper, which is disposed before the in-memory split and
  ''' relate steps. In VB, Nothing compares equal to String.Empty, so the related-field key is
  ''' stored only when a non-empty name is passed; DoList never passes one.
  ''' </summary>
  Private Sub DoSiteTree(p_modelState As ModelState, Optional relatedSiteGuidFieldName As String = Nothing)

    Dim dsAllowedSites As DataSet
    Using dh As New DAOHelper
      dsAllowedSites = DoSiteTree_LoadSiteDataset(p_modelState, dh)
      DoSiteTree_LoadLevelDropdownIntoSiteDataset(dh, dsAllowedSites)
    End Using
    DoSiteTree_SplitSitesIntoTreeTables(dsAllowedSites)
    DoSiteTree_RelateSiteTables(dsAllowedSites)

    p_modelState.HashTable("SiteTree_Dataset") = dsAllowedSites
    If relatedSiteGuidFieldName <> String.Empty Then
      p_modelState.HashTable("SiteTree_RelatedSiteGuidField") = relatedSiteGuidFieldName
    End If

  End Sub

  Private Function DoSiteTree_LoadSiteDataset(p_modelState As ModelState, daoHelper As DAOHelper) As DataSet
    Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim sites As New CAIRS.Common.Schema.Site
    Dim switchGuid As Guid = Guid.Empty
    Dim switchHasFilter As Boolean
    Dim numberPlanGuid As Guid = Guid.Empty

    'SELECT
    builder.AddRawSQLText("SELECT DISTINCT ")
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.Site))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.Holidayset))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.Site_Level))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.ParentGUID))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.GUID, True))

    'FROM
    builder.AddRawSQLText(" FROM ")

    switchHasFilter = p_modelState.HashTable.Contains("SwitchGUID")
    Dim hasNumberPlanGuid As Boolean = p_modelState.HashTable.Contains("DialPlanGUID")
    ' The FROM clause depends on which keys are present: the switch and dial plan filters each add
    ' an inner join to their association table, and with neither filter it names only the site
    ' table.
    If switchHasFilter OrElse hasNumberPlanGuid Then 'Filter on Switch
      If switchHasFilter Then
        switchGuid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        builder.AddRawSQLText(ADOMod.SQLInnerJoin( _
                            sites.TableName, _
                            sites.Fn(CAIRS.Common.Schema.Site.Fields.GUID), _
                            "SwitchSiteAssociation", _
                            CAIRS.Common.Schema.SwitchSiteAssociation.Fields.SiteGUID.ToString, True))
      End If
      If hasNumberPlanGuid Then
        If switchHasFilter Then
          numberPlanGuid = CType(p_modelState.HashTable("DialPlanGUID"), Guid)
          Dim sqlNumberPlanSelect As String = ADOMod.SQLInnerJoin( _
                                      sites.TableName, _
                                      sites.Fn(CAIRS.Common.Schema.Site.Fields.GUID), _
                                      "NumberPlanSiteAssociation", _
                                      CAIRS.Common.Schema.NumberPlanSiteAssociation.Fields.SiteGUID.ToString, True)

          ' The second join is appended after the first, so the leading site table name is cut
          ' off. This relies on the join text starting with that name; for a 4-character name, Mid
          ' from position 5 keeps everything after it.
          sqlNumberPlanSelect = Mid(sqlNumberPlanSelect, sites.TableName.Length + 1)
          builder.AddRawSQLText(sqlNumberPlanSelect)
        Else
          numberPlanGuid = CType(p_modelState.HashTable("DialPlanGUID"), Guid)
          builder.AddRawSQLText(ADOMod.SQLInnerJoin( _
                                  sites.TableName, _
                                  sites.Fn(CAIRS.Common.Schema.Site.Fields.GUID), _
                                  "NumberPlanSiteAssociation", _
                                  CAIRS.Common.Schema.NumberPlanSiteAssociation.Fields.SiteGuid.ToString, True))
        End If
      End If
    Else
      builder.AddRawSQLText(sites.TableName)
    End If

    'WHERE
    If switchHasFilter OrElse hasNumberPlanGuid OrElse m_UserPrivs.IsLimitedBySite Then
      Dim groupFilter As New Search.Group(Search.SearchOperator.AND)
      If switchHasFilter Then
        Dim switchSiteAssoc As New CAIRS.Common.Schema.SwitchSiteAssociation
        Dim group As New Search.Group(Search.SearchOperator.AND)
        group.AddItemToSearch(New Search.Item(switchSiteAssoc.Fn(CAIRS.Common.Schema.SwitchSiteAssociation.Fields.SwitchGUID), "=", switchGuid, DbType.Guid))
        groupFilter.AddGroupToSearch(group)
      End If
      If hasNumberPlanGuid Then
        Dim numberPlanSiteAssoc As New CAIRS.Common.Schema.NumberPlanSiteAssociation
        Dim group As New Search.Group(Search.SearchOperator.AND)
        group.AddItemToSearch(New Search.Item(numberPlanSiteAssoc.Fn(CAIRS.Common.Schema.NumberPlanSiteAssociation.Fields.NumberPlanGUID), "=", numberPlanGuid, DbType.Guid))
        groupFilter.AddGroupToSearch(group)
      End If

      Dim applySelectFiltersByUserProfileLimits As Boolean = True
      ' Any non-null value under "IgnoreProfileDataLimitByFilters" turns off the per-user site
      ' limit for this query.
      If p_modelState.HashTable("IgnoreProfileDataLimitByFilters") IsNot Nothing Then
        applySelectFiltersByUserProfileLimits = False
      End If
      If m_UserPrivs.IsLimitedBySite AndAlso applySelectFiltersByUserProfileLimits Then
        Dim group As Search.Group = ReturnRecordsAccessibleBySite_CreateSearchGroup(m_UserPrivs, sites.Fn(CAIRS.Common.Schema.Site.Fields.GUID, True))
        groupFilter.AddGroupToSearch(group)
      End If

      ' When the user is limited by site, this flag is set and there are no filters, the group
      ' stays empty and no WHERE is written.
      If groupFilter.HasItems Then
        builder.AddWhereClauseFromSearchGroup(groupFilter, True)
      End If
    End If

    'ORDER BY
    builder.AddRawSQLText(" ORDER BY ")
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.Site))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(sites.Fn(CAIRS.Common.Schema.Site.Fields.Holidayset))

    Dim dsSites As New DataSet
    ' Fills a table named after the site table, which the later steps look up by that name.
    daoHelper.FillDataset(dsSites, builder.BuildDbCommand(True), sites.TableName, True)
    Dim builderDisplay As New DisplayBuilder(daoHelper, String.Empty)
    builderDisplay.FillPropertiesWithoutDisplay(dsSites, sites, Nothing, Nothing, m_UserPrivs, p_modelState)

    Return dsSites

  End Function

  ''' <summary>
  ''' Adds the site-level lookup (level number as key, level name as text, ordered by number) under
  ''' the dropdown table name derived from the site-level field, so that column can resolve to a
  ''' level name.
  ''' </summary>
  Private Sub DoSiteTree_LoadLevelDropdownIntoSiteDataset(daoHelper As DAOHelper, dsAllowedSites As DataSet)
    Dim builder As DAOHelper.DAOCommandBuilder, sl As New CAIRS.Common.Schema.SiteLevel
    builder = DropDowns.BuildGenericDropdownSelectSql(daoHelper, sl.Fn(CAIRS.Common.Schema.SiteLevel.Fields.Level_Number), _
                                                      New String() {sl.Fn(CAIRS.Common.Schema.SiteLevel.Fields.Level_Name)}, sl.TableName, True)
    builder.AddRawSQLText(" ORDER BY ")
    builder.AddRawSQLText(sl.Fn(CAIRS.Common.Schema.SiteLevel.Fields.Level_Number))


    Dim s As New CAIRS.Common.Schema.Site
    daoHelper.FillDataset(dsAllowedSites, builder.BuildDbCommand(True), DropDowns.DropDownTableName(s.Fn(CAIRS.Common.Schema.Site.Fields.Site_Level)), True)

  End Sub

  Private Sub DoSiteTree_SplitSitesIntoTreeTables(dsAllowedSites As DataSet)

    Dim s As New CAIRS.Common.Schema.Site
    Dim dtAllowedSites As DataTable = dsAllowedSites.Tables(s.TableName)
    ' Added before cloning so the root and non-root tables also get the Selected column.
    dtAllowedSites.Columns.Add("Selected", GetType(Boolean))

    Dim dtRootSites As DataTable = dtAllowedSites.Clone
    dtRootSites.TableName = "RootSites"
    Dim dtNonRootSites As DataTable = dtAllowedSites.Clone
    dtNonRootSites.TableName = "NonRootSites"

    Dim tableIndexOfParentGuid As Integer = dtAllowedSites.Columns(s.Fn(CAIRS.Common.Schema.Site.Fields.ParentGUID)).Ordinal
    Dim parentGuid As Guid
    Dim tableIndexOfSelected As Integer = dtAllowedSites.Columns("Selected").Ordinal
    Dim tableIndexOfSiteGUID As Integer = dtAllowedSites.Columns(s.Fn(CAIRS.Common.Schema.Site.Fields.GUID)).Ordinal
    Dim siteGuid As Guid
    Dim guidList As New List(Of Guid)
    ' First pass collects every loaded site key so that parent lookups in the second pass see the
    ' whole result.
    For Each dr As DataRow In dtAllowedSites.Rows
      siteGuid = CType(dr(tableIndexOfSiteGUID), Guid)
      If Not guidList.Contains(siteGuid) Then
        guidList.Add(siteGuid)
      End If
    Next
    ' A site with no parent is a root. A site whose parent was filtered out is also placed among
    ' the roots. For example, with A (no parent), B (parent A) and C (parent X, not loaded), the
    ' roots are A and C and the only non-root is B.
    For Each dr As DataRow In dtAllowedSites.Rows
      dr(tableIndexOfSelected) = False
      If dr(tableIndexOfParentGuid) Is DBNull.Value Then
        dtRootSites.ImportRow(dr)
      Else
        parentGuid = CType(dr(tableIndexOfParentGuid), Guid)
        If guidList.Contains(parentGuid) Then
          dtNonRootSites.ImportRow(dr)
        Else
          'Treat as if a root site because parent is not in table, and thus need to display at top of tree for purposes of selection
          dtRootSites.ImportRow(dr)
        End If
      End If
    Next

    dsAllowedSites.Tables.Add(dtRootSites)
    dsAllowedSites.Tables.Add(dtNonRootSites)

  End Sub

  ''' <summary>
  ''' The primary relation links root sites to their direct children. The secondary relation links
  ''' non-root sites to their children, so deeper levels can be walked.
  ''' </summary>
  Private Sub DoSiteTree_RelateSiteTables(dsSites As DataSet)

    Dim dtRootSites As DataTable = dsSites.Tables("RootSites")
    Dim dtNonRootSites As DataTable = dsSites.Tables("NonRootSites")
    ' Ordinals come from RootSites but are also used on NonRootSites; this works because both are
    ' clones of the same table with the same column order.
    Dim tableIndexOfSiteGUID As Integer = dtRootSites.Columns(CAIRS.Common.Schema.Site.Fields.GUID.ToString).Ordinal
    Dim tableIndexOfSiteParentGUID As Integer = dtRootSites.Columns(CAIRS.Common.Schema.Site.Fields.ParentGUID.ToString).Ordinal
    ' With createConstraints False, no unique or foreign-key constraints are added to either
    ' table.
    dsSites.Relations.Add("PrimaryAssociation", dtRootSites.Columns(tableIndexOfSiteGUID), dtNonRootSites.Columns(tableIndexOfSiteParentGUID), False)
    dsSites.Relations.Add("SecondaryAssociation", dtNonRootSites.Columns(tableIndexOfSiteGUID), dtNonRootSites.Columns(tableIndexOfSiteParentGUID), False)

  End Sub

  ''' <summary>
  ''' Requires the site tree to be loaded already under "SiteTree_Dataset" and dcSiteGuid to belong
  ''' to a table inside a DataSet. Builds a key/text dropdown table for that column from the loaded
  ''' sites.
  ''' </summary>
  Friend Sub BuildSiteDropdownFromLoadedSiteTree(p_modelState As ModelState, dcSiteGuid As DataColumn, Optional removeExistingDropdown As Boolean = False)

    Dim dropTableName As String = DropDowns.DropDownTableName(dcSiteGuid.ColumnName)
    Dim ds As DataSet = dcSiteGuid.Table.DataSet
    ' An existing dropdown is kept as is unless removeExistingDropdown asks for it to be rebuilt.
    If ds.Tables.Contains(dropTableName) Then
      If removeExistingDropdown Then
        ds.Tables.Remove(dropTableName)
      Else
        Exit Sub
      End If
    End If

    Dim dsAllowedSites As DataSet = DirectCast(p_modelState.HashTable("SiteTree_Dataset"), DataSet)
    ' Copy leaves the tree's own site table untouched while its columns are renamed and removed.
    Dim dt As DataTable = dsAllowedSites.Tables("Site").Copy
    dt.TableName = dropTableName
    dt.Columns(CAIRS.Common.Schema.Site.Fields.Site.ToString).ColumnName = "DataVALUE"
    dt.Columns(CAIRS.Common.Schema.Site.Fields.GUID.ToString).ColumnName = "ValueKEY"

    ' Columns are collected first and removed afterwards, because removing them while enumerating
    ' the collection would throw.
    Dim dropCols As New List(Of DataColumn)
    For Each dc As DataColumn In dt.Columns
      Select Case dc.ColumnName
        Case "DataVALUE", "ValueKEY"
          'do nothing
        Case Else
          dropCols.Add(dc)
      End Select
    Next
    For Each dc As DataColumn In dropCols
      dt.Columns.Remove(dc)
    Next

    CAIRS.Common.Display.Properties.ColumnIsDropdown(dcSiteGuid) = True

    ' The dropdown table goes into the column's own DataSet under the name derived from the
    ' column.
    ds.Tables.Add(dt)

  End Sub

End Class
