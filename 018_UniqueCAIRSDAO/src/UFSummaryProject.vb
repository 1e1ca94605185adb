' Provides data access for UF summary projects and their site associations. Two custom action keys
' give totals and detail rows from the UF financial summary view, limited to a date range on
' Bill_To_Date and to the sites listed in the caller's "DataTable" of association rows. When that
' table is empty, no site filter is applied. UFSummaryProjectSiteAssoc lists a project's
' associations by ProjectGUID and adds them to the model's DataSet, which can then serve as the
' "DataTable" input for these actions.
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports UM = Unique.Meta
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.StoredProcedure
Imports Unique.CAIRSBusiness
Imports UT = Unique.Utilities.Translation
Imports Actions = Unique.CAIRS.Common.Actions

Public Class UFSummaryProject
    Inherits DAOBase

    ''' <summary>
    ''' Shared and replaced on each construction; the display list from this object sets the list
    ''' class.
    ''' </summary>
    Private Shared m_actionClass As Actions.UFSummaryProject

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.UFSummaryProject
        Dim daos As New DAOBaseHelper(m_actionClass, "UF Summary Project")
        daos.SourceSchema = New Common.Schema.UFSummaryProject
        daos.Displays.InsertUpdate = "UFSummaryProject.InsertUpdate"
        daos.Displays.ListClass = m_actionClass.DisplayList
        Return daos
    End Function

    ''' <summary>
    ''' Routes the two range actions to their handlers and passes every other key to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "UFSummaryProject.LIST.GetCountAndSumFSummaryInTheRange"
                DoGetCountAndSum(p_modelState)
            Case "UFSummaryProject.LIST.GetTableFinancialSummaryInTheRange"
                DoGetTableInRange(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Builds "SELECT SUM(Charge) as Sum_Charge, COUNT(*) AS Tot_Count FROM view WHERE date &gt;=
    ''' from AND date &lt;= to", plus a site filter when association rows are given. It stores the
    ''' count and sum as "HowMany" and "Total_Amount".
    ''' </summary>
    Private Sub DoGetCountAndSum(ByVal p_modelState As ModelState)
        Dim ufs As New UFFinancialSummary
        Dim helper As New DAOHelper
        Dim dcb As New DAOHelper.DAOCommandBuilder(helper)
        Dim chargeField As String = ufs.Fn(UFBaseSummary.Fields.Charge)
        Dim dateField As String = ufs.Fn(UFBaseSummary.Fields.Bill_To_Date)
        Dim projectGUIDField As String = ufs.Fn(UFBaseSummary.Fields.SiteGUID)
        ' Both dates are read as strings and later parsed with CDate, so their text must convert
        ' under the current culture.
        Dim strFromDate As String = p_modelState.HashTable("FromDate").ToString
        Dim strToDate As String = p_modelState.HashTable("ToDate").ToString
        Dim dtProjects As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim strTC_Sum As String

        strTC_Sum = "Sum_Charge"
        Dim strTot_Count As String = "Tot_Count"
        ' False until the first site is written, so only the second and later sites get an " OR ("
        ' prefix.
        Dim bolFirstTime As Boolean = False
        '---Get the site control reference field, this constant holds the fieldname based on the internal field (not the external one)
        Dim usa As New Common.Schema.UFSummaryProjectSiteAssoc
        ' The site GUID is read from each association row under the association schema's SiteGUID
        ' field name.
        Dim fieldSiteGUID As String = usa.Fn(Common.Schema.UFSummaryProjectSiteAssoc.Fields.SiteGUID)

        dcb.AddRawSQLText("SELECT ")
        dcb.AddRawSQLText(" SUM(" & chargeField & ") as " & strTC_Sum)
        dcb.AddCommaToSQLText()
        dcb.AddRawSQLText(" COUNT(*) AS " & strTot_Count)
        dcb.AddRawSQLText(" FROM ")
        dcb.AddRawSQLText(ufs.ViewName)
        dcb.AddRawSQLText(" WHERE ")
        dcb.AddSQLExpression(dateField, ">=", CDate(strFromDate), DbType.DateTime)
        dcb.AddRawSQLText(" AND ")
        dcb.AddSQLExpression(dateField, "<=", CDate(strToDate), DbType.DateTime)

        '--- Add the sites associated with the project to the project
        If dtProjects.Rows.Count > 0 Then
            dcb.AddRawSQLText(" AND (")
            For Each drProject As DataRow In dtProjects.Rows
                Dim guidSite As Guid = GuidHelper.ObjectToGuid(drProject.Item(fieldSiteGUID))
                If bolFirstTime Then
                    dcb.AddRawSQLText(" OR (")
                    dcb.AddSQLExpression(projectGUIDField, "=", guidSite, DbType.Guid)
                    dcb.AddRawSQLText(" )")
                Else
                    bolFirstTime = True
                    dcb.AddSQLExpression(projectGUIDField, "=", guidSite, DbType.Guid)
                End If
            Next
            dcb.AddRawSQLText(")")
        End If
        Dim dt As DataTable = helper.FillDataTable(dcb.BuildDbCommand, ufs.ViewName)
        ' An aggregate with no GROUP BY returns one row even when nothing matches, and in that
        ' case the SQL SUM is NULL, so Total_Amount holds DBNull.Value; the zero branch runs only
        ' if no row comes back.
        If dt.Rows.Count > 0 Then
            p_modelState.HashTable.Add("HowMany", dt.Rows(0).Item(strTot_Count))
            p_modelState.HashTable.Add("Total_Amount", dt.Rows(0).Item(strTC_Sum))
        Else
            p_modelState.HashTable.Add("HowMany", 0)
            p_modelState.HashTable.Add("Total_Amount", 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns the view rows in the date range, ordered by Bill_To_Date, as a single table in a
    ''' DataSet, limited to the association sites when any are given.
    ''' </summary>
    Private Sub DoGetTableInRange(ByVal p_modelState As ModelState)
        Dim ufs As New UFFinancialSummary
        Dim strFields As String = ufs.Fn(UFBaseSummary.Fields.Bill_To_Date)
        Dim dtFromDate As DateTime = CType(p_modelState.HashTable("FromDate"), DateTime)
        Dim dtToDate As DateTime = CType(p_modelState.HashTable("ToDate"), DateTime)
        Dim name As String = CType(p_modelState.HashTable("Name"), String)
        Dim dtProjects As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim dt As New DataTable(name)
        Dim searchGroup As New Unique.Utilities.Search.Group
        Dim searchGroup2 As New Unique.Utilities.Search.Group

        ' Both bounds sit in their own inner group, which is then added to the outer group.
        searchGroup2.AddItemToSearch(New Search.Item(strFields, ">=", dtFromDate, DbType.Date))
        searchGroup2.AddItemToSearch(New Search.Item(strFields, "<=", dtToDate, DbType.Date))
        searchGroup.AddGroupToSearch(searchGroup2)

        ' The site OR group is added only when rows exist; otherwise rows from all sites are
        ' returned.
        If dtProjects.Rows.Count > 0 Then
            searchGroup.AddGroupToSearch(SiteSearchGroup(dtProjects))
        End If
        ' Replaces the empty table made above with the query result.
        dt = DoSelectWithoutDisplay(ufs.ViewName, searchGroup, True, " ORDER BY " & strFields)
        ' The caller's "Name" renames the table; without one, the table keeps the name from the
        ' select.
        If name IsNot Nothing Then dt.TableName = name
        Dim ds As New DataSet
        ds.Tables.Add(dt)

        ' An existing "DataSet" entry is replaced rather than added to, so any tables it held are
        ' dropped from the model state.
        If p_modelState.HashTable.Contains("DataSet") Then
            p_modelState.HashTable("DataSet") = ds
        Else
            p_modelState.HashTable.Add("DataSet", ds)
        End If
    End Sub

    ''' <summary>
    ''' Builds an OR group with one SiteGUID equality per association row, so a record matches if it
    ''' belongs to any listed site.
    ''' </summary>
    Private Function SiteSearchGroup(ByVal dtSiteAssoc As DataTable) As Unique.Utilities.Search.Group
        Dim searchGroup2 As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])
        Dim usa As New Common.Schema.UFSummaryProjectSiteAssoc
        Dim fieldSiteGUID As String = usa.Fn(Common.Schema.UFSummaryProjectSiteAssoc.Fields.SiteGUID)
        Dim ufs As New UFFinancialSummary
        Dim fieldProjectGUID As String = ufs.Fn(UFFinancialSummary.Fields.SiteGUID)

        '--- Add the sites of the selected project current hierarchy level to narrow the search
        For Each row As DataRow In dtSiteAssoc.Rows
            ' Each row's SiteGUID is matched against the financial summary view's SiteGUID field.
            searchGroup2.AddItemToSearch(New Search.Item(fieldProjectGUID, "=", GuidHelper.ObjectToGuid(row.Item(fieldSiteGUID)), DbType.Guid))
        Next
        Return searchGroup2
    End Function
End Class

''' <summary>
''' Data access for project-site association records, with a list that is filtered to a single
''' project.
''' </summary>
Public Class UFSummaryProjectSiteAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.new(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim d As New DAOBaseHelper(New Actions.UFSummaryProjectSiteAssoc, "UF Summary Project Site Association")
        d.SourceSchema = New Common.Schema.UFSummaryProjectSiteAssoc
        d.Displays.InsertUpdate = "UFSummaryProjectSiteAssoc.InsertUpdate"
        Return d
    End Function

    ''' <summary>
    ''' Selects the associations whose UFSummaryProjectGUID equals the "ProjectGUID" in the model
    ''' state and adds the result to the model's DataSet.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim parentGUID As Guid
        parentGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        Dim ufssa As New Common.Schema.UFSummaryProjectSiteAssoc
        Dim fieldPGUID As String = ufssa.Fn(Common.Schema.UFSummaryProjectSiteAssoc.Fields.UFSummaryProjectGUID)
        Dim searchPGUID As New Unique.Utilities.Search.Item(fieldPGUID, "=", parentGUID, DbType.Guid)

        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(ufssa.TableName, searchPGUID)

        ' Appends to an existing DataSet so that tables already loaded stay, or creates one when
        ' none is present.
        If p_modelState.HashTable.Contains("DataSet") Then
            CType(p_modelState.HashTable("DataSet"), DataSet).Tables.Add(dt)
        Else
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            p_modelState.HashTable.Add("DataSet", ds)
        End If
    End Sub
End Class
