' Seeds and refreshes report metadata in the ReportDetail and ReportDetailTables tables for a set
' of inventory and billing reports. RunConversion first reads the official billing setting into
' useDynamicBilling, which chooses between classic variants (BillingAccount) and dynamic variants
' (BillingCustomerCode) of the SQL bodies, table lists and column lists. When both tables already
' hold rows, the Sets, Circuits and Cells rows in ReportDetail are rewritten, and a
' ClassOfServiceName table row is added if it is missing. Otherwise each report gets a
' ReportDetail row, unless one is there already, followed by its table rows. Each report's Column
' list is used twice: it is serialized as JSON into SqlSelect, and BuildColumnDefs turns it into
' ColumnDefs.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Lib.NPoco
Imports Unique.Framework
Imports Newtonsoft.Json

Public Class ImportMetaDataIntoSPReportTables
    Inherits BaseConvertData

    Private Const reportDetailAmount As Integer = 5 'Some of the reportDetail rows will need to be updated due to an alter in the sqlBody
    Private Const reportDetailTableAmount As Integer = 31 'This will be used for the number of reportDetailTables.

    'reportNames
    Private Const setReport As String = "Sets"
    ''' <summary>
    ''' These report names do two jobs. They are stored as ReportDetail.ReportName, and they are the
    ''' keys that every dispatcher in this class compares against, so renaming one changes both the
    ''' stored data and the lookup.
    ''' </summary>
    Private Const circuitReport As String = "Circuits"
    Private Const cellReport As String = "Cells"
    Private Const importedCalls As String = "ImportedCalls"
    Private Const importedCharges As String = "ImportedCharges"

    'tableName
    Private Const setMain As String = "Set"
    ''' <summary>
    ''' These are display names written to ReportDetailTables. Several of them (switch, building,
    ''' site, vendor, circuit) are also interpolated as SQL table or column identifiers in the
    ''' bodies and column lists, so changing their text also changes the generated SQL.
    ''' </summary>
    Private Const setButton As String = "Set Button"
    Private Const numberPlanListing As String = "Extension"
    Private Const setType As String = "Set Type"
    ''' <summary>
    ''' The name is bracketed only because Switch is a Visual Basic keyword. Its value still appears
    ''' as the table name Switch in the Sets body.
    ''' </summary>
    Private Const [switch] As String = "Switch"
    Private Const building As String = "Building"
    Private Const switchClassOfService As String = "Class Of Service"
    Private Const classOfServiceName As String = "Class Of Service Name"

    Private Const circuit As String = "Circuit"
    Private Const circuitType As String = "Circuit Type"
    Private Const circuitAlt As String = "Alternate Circuit Name"
    Private Const tco As String = "TCO"

    Private Const cellPhone As String = "Cell Phone"
    Private Const cellType As String = "Cell Type"

    Private Const serviceProv As String = "Service Provider"

    Private Const importedCallsDisplay As String = "Imported Calls"
    Private Const importedChargesDisplay As String = "Imported Charges"

    'common displayNames
    Private Const orgData As String = "Organization"
    ''' <summary>
    ''' The vendor and site constants are used as identifiers as well as labels. For example,
    ''' $"{site}.{site}" becomes Site.Site, and CellPhoneMain.{vendor} becomes CellPhoneMain.Vendor.
    ''' </summary>
    Private Const vendor As String = "Vendor"
    Private Const customerCode As String = "Customer Code"
    Private Const site As String = "Site"
    Private Const account As String = "Billing Account"
    Private Const subscriber As String = "Subscriber"

    ''' <summary>
    ''' This flag is set only by SetDatabaseTypeBool. It is read when the bodies, the circuit and
    ''' cell table lists and the circuit and cell columns are built, so anything read before
    ''' SetDatabaseTypeBool runs would see the False default, which means the classic variants.
    ''' </summary>
    Private useDynamicBilling As Boolean = False

#Region "Version Requirements"

    Public Overrides ReadOnly Property ConversionName As String
        Get
            Return "Imports Meta Data into ReportDetail and ReportDetailTables for view customization to work"
        End Get
    End Property

    Public Overrides ReadOnly Property NeededVersion As String
        Get
            Return "4.0.14.17409"
        End Get
    End Property

    Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
        Get
            Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
        End Get
    End Property

    ''' <summary>
    ''' Runs one of two paths. The update path rewrites existing metadata; the insert path creates
    ''' it. Which one runs is decided only by whether both metadata tables hold any rows at all.
    ''' </summary>
    Public Overrides Sub RunConversion(params As IConvertDataParams)
        Dim db As New Database(params.DBConnection)
        ' This must come before every builder call below, because the bodies, tables and columns
        ' all depend on useDynamicBilling.
        SetDatabaseTypeBool(params.ConnectionStringSQL)

        ' Both ReportDetail and ReportDetailTables must hold rows for the update path to run. If
        ' either is empty, every report in reportList is inserted into ReportDetail (unless it has
        ' a row there already) and its tables into ReportDetailTables.
        If MetaDataExists(db) Then
            ' This path rewrites only ReportDetail rows. Existing ReportDetailTables rows are left
            ' as they are, so changes to the static table lists reach an existing database only
            ' through the ClassOfServiceName insert below.
            UpdateInventoryQueries(db)

            If ClassofServiceTableDoesNotExist(db) Then
                ' this is for the edge case scenario that a customer has updated their system to 4.0.14.17409 before running the version
                ' 4.0.14.19409, and they have their own custom views. The custom views need to be redeployed through the custom view creator
                ' to support the new customer code standardization.
                InsertCoSForReportDetailTables(db)
            End If
        Else
            ' ImportMetaDataForReportDetail must run before ImportMetaDataForReportDetailTables,
            ' because the table rows are keyed by the GUID that GetReportDetailGUID reads back
            ' from the report's ReportDetail row (just inserted, or there already).
            For Each report As String In reportList
                ' FirstOrDefault yields Guid.Empty when no ReportDetail row has this ReportName,
                ' so a report's ReportDetail row is inserted only when it is absent.
                If db.FirstOrDefault(Of Guid)(GetGUIDQuery(report)) = Guid.Empty Then
                    ImportMetaDataForReportDetail(report, db)
                End If
                ImportMetaDataForReportDetailTables(report, db)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Any setting value other than exactly "Classic" turns dynamic billing on, and that includes a
    ''' setting that comes back empty or Nothing.
    ''' </summary>
    Private Sub SetDatabaseTypeBool(connectionStringSQL As String)
        ' The setting is read through a separate DAO manager built from the SQL connection string,
        ' not through the NPoco Database used for the metadata writes.
        Dim mngr = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(connectionStringSQL)
        Dim officialSystem As String = Unique.Framework.SystemSetting.LoadStandard.GetSettingForDBCreator(mngr, "Official Billing System")

        If officialSystem = "Classic" Then
            useDynamicBilling = False
        Else
            useDynamicBilling = True
        End If
    End Sub

    Public Overrides ReadOnly Property SkipThisConversion As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property AlwaysRun As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "SelectStatement"
    ''' <summary>
    ''' Produces the SqlSelect value as a JSON array of Column objects. An unknown type gives an
    ''' empty string. The circuit and cell lists vary with useDynamicBilling, so the flag must
    ''' already be set.
    ''' </summary>
    Private Function GetDefaultSelectStatement(type As String) As String
        If type = setReport Then
            Return JsonConvert.SerializeObject(GetDefaultSetColumns())
        ElseIf type = circuitReport Then
            Return JsonConvert.SerializeObject(GetDefaultCircuitColumns())
        ElseIf type = importedCalls Then
            Return JsonConvert.SerializeObject(GetDefaultImportedCallsColumns())
        ElseIf type = importedCharges Then
            Return JsonConvert.SerializeObject(GetDefaultImportedChargesColumns())
        ElseIf type = cellReport Then
            Return JsonConvert.SerializeObject(GetDefaultCellColumns())
        Else
            Return ""
        End If
    End Function
#End Region

#Region "Validate Insert (ensures that the metadata does not exist in the database yet)"

    ''' <summary>
    ''' Returns True only when both tables have at least one row. For example, if ReportDetail has 5
    ''' rows but ReportDetailTables has 0, the result is False and RunConversion takes the insert
    ''' path.
    ''' </summary>
    Private Function MetaDataExists(db As Database) As Boolean
        ' Each Sql starts as an empty builder, and the later Append calls extend it.
        Dim sqlReportData As Sql = Sql.Builder.Append("")
        Dim sqlReportTableData As Sql = Sql.Builder.Append("")
        sqlReportData.Append("select count(*) from ReportDetail")
        sqlReportTableData.Append("select count(*) from ReportDetailTables")

        Dim reportDataCount = db.Single(Of Long)(sqlReportData)
        Dim reportTableDataCount = db.Single(Of Long)(sqlReportTableData)
        ' And does not short-circuit here, but both counts have already been read, so that makes
        ' no difference.
        If reportDataCount > 0 And reportTableDataCount > 0 Then
            'if the tables are not empty, that means that 'some' metadata already exists due to database creator
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts ClassOfServiceName rows across all reports, not only Sets, and returns True when
    ''' there are none.
    ''' </summary>
    Private Function ClassofServiceTableDoesNotExist(db As Database) As Boolean
        Dim sqlCoSTable As Sql = Sql.Builder.Append("")
        sqlCoSTable.Append("select count(*) from ReportDetailTables")
        'make sure that the ClassOfServiceName table is listed in ReportDetailTables
        sqlCoSTable.Append(" where ReportDetailTables.""Table"" = @0 ", "ClassOfServiceName")

        Dim CoSCount = db.Single(Of Long)(sqlCoSTable)

        If CoSCount < 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Links a ClassOfServiceName row to the Sets report, matching the entry that GetSetTables
    ''' would have inserted on a fresh database.
    ''' </summary>
    Private Sub InsertCoSForReportDetailTables(db As Database)
        ' Single, unlike the FirstOrDefault check in RunConversion, expects a Sets row to exist in
        ' ReportDetail.
        Dim setGuid = GetReportDetailGUID(setReport, db)

        Dim sqlCoS As Sql = Sql.Builder.Append("")
        sqlCoS.Append("insert into ReportDetailTables ")
        ' The insert gives no column list, so its four values rely on ReportDetailTables having
        ' its columns in this order: GUID, report GUID, table name, display name.
        sqlCoS.Append("select @0, @1, @2, @3", Guid.NewGuid(), setGuid, "ClassOfServiceName", classOfServiceName)

        db.Execute(sqlCoS)
    End Sub
#End Region

#Region "Report Data"

    ''' <summary>
    ''' The insert path walks every report in reportList. The update path uses updateReportList,
    ''' which leaves out ImportedCalls and ImportedCharges, so their metadata is never rewritten
    ''' once it exists.
    ''' </summary>
    Private reportList As New List(Of String) From {setReport, circuitReport, cellReport, importedCalls, importedCharges}
    Private updateReportList As New List(Of String) From {setReport, circuitReport, cellReport}

    ''' <summary>
    ''' Returns only the FROM, JOIN and WHERE part of a query; the selected columns are kept
    ''' separately in SqlSelect. Circuits and Cells switch on useDynamicBilling. Sets has a single
    ''' body that joins both billing paths. An unknown type gives an empty string.
    ''' </summary>
    Private Function GetDefaultBody(type As String) As String
        If type = setReport Then
            Return GetSetbody()
        ElseIf type = circuitReport Then
            If useDynamicBilling Then
                Return GetDynamicCircuitBody()
            Else
                Return GetClassicCircuitBody()
            End If
        ElseIf type = importedCalls Then
            Return GetImportedCallsBody()
        ElseIf type = importedCharges Then
            Return GetImportedChargesBody()
        ElseIf type = cellReport Then
            If useDynamicBilling Then
                Return GetDynamicCellBody()
            Else
                Return GetClassicCellBody()
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the ColumnDefs from the same Column lists that GetDefaultSelectStatement serializes,
    ''' which keeps the two aligned. The only difference is the extra GUID entry that
    ''' BuildColumnDefs appends.
    ''' </summary>
    Private Function GetDefaultColumnDefs(type As String) As String
        If type = setReport Then
            Return JsonConvert.SerializeObject(BuildColumnDefs(GetDefaultSetColumns()))
        ElseIf type = circuitReport Then
            Return JsonConvert.SerializeObject(BuildColumnDefs(GetDefaultCircuitColumns()))
        ElseIf type = importedCalls Then
            Return JsonConvert.SerializeObject(BuildColumnDefs(GetDefaultImportedCallsColumns()))
        ElseIf type = importedCharges Then
            Return JsonConvert.SerializeObject(BuildColumnDefs(GetDefaultImportedChargesColumns()))
        ElseIf type = cellReport Then
            Return JsonConvert.SerializeObject(BuildColumnDefs(GetDefaultCellColumns()))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Lists the tables recorded for a report in ReportDetailTables. Nothing is returned for an
    ''' unknown type, but callers only pass names from reportList, and each of those has a branch.
    ''' </summary>
    Private Function GetTables(type As String) As IEnumerable(Of ReportDetailTable)
        If type = setReport Then
            Return GetSetTables()
        ElseIf type = circuitReport Then
            Return GetCircuitTables()
        ElseIf type = importedCalls Then
            Return GetImportedCalls()
        ElseIf type = cellReport Then
            Return GetCellPhoneTables()
        ElseIf type = importedCharges Then
            Return GetImportedCharges()
        Else
            Return Nothing
        End If
    End Function
#End Region

#Region "Update Inventory (if the metaData table exists it updates values that have changed)"

    Private Sub UpdateInventoryQueries(db As Database)
        For Each a In updateReportList
            UpdateMetaDataForReportDetail(a, db)
        Next
    End Sub
#End Region

#Region "ReportDetail"
    ''' <summary>
    ''' Overwrites SqlBody, SqlSelect and ColumnDefs with freshly built defaults, matching by
    ''' ReportName. If no row has this name, the UPDATE affects zero rows and nothing is added.
    ''' </summary>
    Private Sub UpdateMetaDataForReportDetail(type As String, db As Database)
        Dim body = GetDefaultBody(type)
        Dim selectStatement = GetDefaultSelectStatement(type)
        Dim columns = GetDefaultColumnDefs(type)

        Dim sqlReportDetailData As Sql = Sql.Builder.Append("")
        sqlReportDetailData.Append("UPDATE ReportDetail ")
        ' NPoco numbers parameters within each Append call, so each @0 here binds to the single
        ' argument passed in that same call.
        sqlReportDetailData.Append(" SET ReportDetail.SqlBody = @0, ", body)
        sqlReportDetailData.Append(" ReportDetail.SqlSelect = @0, ", selectStatement)
        sqlReportDetailData.Append(" ReportDetail.ColumnDefs = @0 ", columns)
        sqlReportDetailData.Append(" WHERE ReportDetail.ReportName = @0 ", type)

        db.Execute(sqlReportDetailData)
    End Sub

    ''' <summary>
    ''' Inserts one ReportDetail row with a new GUID. That GUID is what GetReportDetailGUID later
    ''' reads back to key the report's table rows.
    ''' </summary>
    Private Sub ImportMetaDataForReportDetail(type As String, db As Database)
        Dim body = GetDefaultBody(type)
        Dim selectStatement = GetDefaultSelectStatement(type)
        Dim columns = GetDefaultColumnDefs(type)

        Dim sqlReportDetailData As Sql = Sql.Builder.Append("")
        sqlReportDetailData.Append("insert into ReportDetail(GUID, ReportName, SqlBody, SqlSelect,ColumnDefs) ")
        sqlReportDetailData.Append("select @0, @1, @2, @3, @4", Guid.NewGuid(), type, body, selectStatement, columns)

        db.Execute(sqlReportDetailData)
    End Sub
#End Region

#Region "ReportDetailTable"
    ''' <summary>
    ''' The report GUID is read once, and every table row inserted in the loop points at it. A
    ''' ReportDetail row for this type must already exist, which RunConversion ensures by calling
    ''' ImportMetaDataForReportDetail first.
    ''' </summary>
    Private Sub ImportMetaDataForReportDetailTables(type As String, db As Database)
        ' Load all the ReportDetailTable
        Dim reportDetailTableList As IEnumerable(Of ReportDetailTable)
        Dim reportDetailGuid = GetReportDetailGUID(type, db)
        reportDetailTableList = GetTables(type)

        For Each a In reportDetailTableList
            Dim sqlReportDetailData As Sql = Sql.Builder.Append("")
            sqlReportDetailData.Append("insert into ReportDetailTables ")
            ' tableName is the database table name and displayName is its label. For example, the
            ' Sets report stores ("SetMain", "Set").
            sqlReportDetailData.Append("select @0, @1, @2, @3", Guid.NewGuid(), reportDetailGuid, a.tableName, a.displayName)
            db.Execute(sqlReportDetailData)
        Next
    End Sub
#End Region

#Region "Helper functions"

    ''' <summary>
    ''' Shares its query with the existence check in RunConversion. Single here expects a matching
    ''' row, whereas FirstOrDefault there tolerates none.
    ''' </summary>
    Private Function GetReportDetailGUID(type As String, db As Database) As Guid
        Return db.Single(Of Guid)(GetGUIDQuery(type))
    End Function

    Private Function GetGUIDQuery(type As String) As Sql
        Dim sql As Sql = Sql.Builder.Append("")
        sql.Append("select GUID ")
        sql.Append("from ReportDetail ")
        sql.Append("where ReportName = @0", type)
        Return sql
    End Function

#End Region

#Region "ReportDetailTables Static Data"
    ''' <summary>
    ''' The imported-data reports each list just the one table their body reads.
    ''' </summary>
    Private Function GetImportedCalls() As IEnumerable(Of ReportDetailTable)
        Dim tableList As New List(Of ReportDetailTable)
        tableList.Add(New ReportDetailTable("BillingPeriodImportedCalls", importedCallsDisplay))
        Return tableList
    End Function

    Private Function GetImportedCharges() As IEnumerable(Of ReportDetailTable)
        Dim tableList As New List(Of ReportDetailTable)
        tableList.Add(New ReportDetailTable("BillingPeriodImportedCharges", importedChargesDisplay))
        Return tableList
    End Function

    ''' <summary>
    ''' In classic mode this produces eight rows: seven fixed tables plus BillingAccount. In dynamic
    ''' mode BillingCustomerCode takes the last place, matching the join used by
    ''' GetDynamicCircuitBody.
    ''' </summary>
    Private Function GetCircuitTables() As IEnumerable(Of ReportDetailTable)
        Dim tableList As New List(Of ReportDetailTable)
        tableList.Add(New ReportDetailTable(circuit, circuit))
        tableList.Add(New ReportDetailTable("CircuitType", circuitType))
        tableList.Add(New ReportDetailTable(site, site))
        tableList.Add(New ReportDetailTable("OrgData", orgData))
        tableList.Add(New ReportDetailTable("CircuitAlternateName", circuitAlt))
        tableList.Add(New ReportDetailTable("SubscriberMain", subscriber))
        tableList.Add(New ReportDetailTable("TCOMain", tco))

        If useDynamicBilling Then
            tableList.Add(New ReportDetailTable("BillingCustomerCode", customerCode))
        Else
            tableList.Add(New ReportDetailTable("BillingAccount", account))
        End If

        Return tableList
    End Function

    ''' <summary>
    ''' The billing table is chosen the same way as in GetCircuitTables, so it matches whichever
    ''' cell body useDynamicBilling selects.
    ''' </summary>
    Private Function GetCellPhoneTables() As IEnumerable(Of ReportDetailTable)
        Dim tableList As New List(Of ReportDetailTable)
        tableList.Add(New ReportDetailTable("CellPhoneMain", cellPhone))
        tableList.Add(New ReportDetailTable(site, site))
        tableList.Add(New ReportDetailTable("CellPhoneType", cellType))
        tableList.Add(New ReportDetailTable("OrgData", orgData))
        tableList.Add(New ReportDetailTable("ServiceProvider", serviceProv))
        tableList.Add(New ReportDetailTable("SubscriberMain", subscriber))
        tableList.Add(New ReportDetailTable(vendor, vendor))

        If useDynamicBilling Then
            tableList.Add(New ReportDetailTable("BillingCustomerCode", customerCode))
        Else
            tableList.Add(New ReportDetailTable("BillingAccount", account))
        End If

        Return tableList
    End Function

    ''' <summary>
    ''' Produces thirteen rows. It lists both BillingAccount and BillingCustomerCode whatever the
    ''' mode, because the Sets body joins both. ClassOfServiceName here is the entry that
    ''' InsertCoSForReportDetailTables adds to older databases.
    ''' </summary>
    Private Function GetSetTables() As IEnumerable(Of ReportDetailTable)
        Dim tableList As New List(Of ReportDetailTable)
        tableList.Add(New ReportDetailTable("SetMain", setMain))
        tableList.Add(New ReportDetailTable("SetButton", setButton))
        tableList.Add(New ReportDetailTable("NumberPlanListing", numberPlanListing))
        tableList.Add(New ReportDetailTable("SetType", setType))
        tableList.Add(New ReportDetailTable([switch], [switch]))
        tableList.Add(New ReportDetailTable("SwitchClassOfService", switchClassOfService))
        tableList.Add(New ReportDetailTable("ClassOfServiceName", classOfServiceName))
        tableList.Add(New ReportDetailTable(site, site))
        tableList.Add(New ReportDetailTable("OrgData", orgData))
        tableList.Add(New ReportDetailTable("BillingAccount", account))
        tableList.Add(New ReportDetailTable("SubscriberMain", subscriber))
        tableList.Add(New ReportDetailTable("BillingCustomerCode", customerCode))
        tableList.Add(New ReportDetailTable(building, building))
        Return tableList
    End Function

#End Region

#Region "Report Specific Body Strings"

    ''' <summary>
    ''' The site and cell type joins are inner joins, so a cell phone without a site or type is
    ''' dropped. The WHERE clause tests Item_Type from the left-joined BilledAssignment, and a NULL
    ''' fails the in (12) test, so only phones with a matching billed assignment remain. The date
    ''' test keeps assignment accounts whose start is null or not after now and whose end is null or
    ''' not before now.
    ''' </summary>
    Private Function GetClassicCellBody() As String
        Dim sqlBody As String
        sqlBody = $"from CellPhoneMain
                 join {site} on SiteGUID = {site}.GUID
                 join CellPhoneType on CellPhoneMain.CellPhoneTypeGUID = CellPhoneType.GUID
                 left join {vendor} on CellPhoneMain.{vendor} = {vendor}.GUID
                 left join OrgData on CellPhoneMain.OrganizationGUID = OrgData.GUID
                 left join BilledAssignment on CellPhoneMain.Telephone_Number = BilledAssignment.Item_Number_or_Name
                 left join BilledAssignmentAccounts on BilledAssignment.GUID = BilledAssignmentAccounts.BilledAssignmentGUID
                 left join BillingAccount on BilledAssignmentAccounts.BillingAccountGUID = BillingAccount.GUID
                 left join ServiceProvider on CellPhoneMain.Service_Provider = ServiceProvider.GUID
                 left join SubscriberMain on CellPhoneMain.SubscriberGUID = SubscriberMain.GUID
                 where BilledAssignment.Item_Type in (12)
                 AND ((BilledAssignmentAccounts.Billing_Start_Date IS NULL
                 OR GETDATE() >= BilledAssignmentAccounts.Billing_Start_Date)
                 AND (BilledAssignmentAccounts.Billing_End_Date IS NULL
                 OR GETDATE() <= BilledAssignmentAccounts.Billing_End_Date))"
        Return sqlBody
    End Function

    ''' <summary>
    ''' Same shape as the classic cell body, but billing runs through
    ''' CustomerCodeBilledAssignmentAssoc to BillingCustomerCode, and the start/end window is tested
    ''' on that association.
    ''' </summary>
    Private Function GetDynamicCellBody() As String
        Dim sqlBody As String
        sqlBody = $"from CellPhoneMain
                 join {site} on SiteGUID = {site}.GUID
                 join CellPhoneType on CellPhoneMain.CellPhoneTypeGUID = CellPhoneType.GUID
                 left join {vendor} on CellPhoneMain.{vendor} = {vendor}.GUID
                 left join OrgData on CellPhoneMain.OrganizationGUID = OrgData.GUID
                 left join BilledAssignment on CellPhoneMain.Telephone_Number = BilledAssignment.Item_Number_or_Name
                 left join ServiceProvider on CellPhoneMain.Service_Provider = ServiceProvider.GUID
                 left join SubscriberMain on CellPhoneMain.SubscriberGUID = SubscriberMain.GUID
                 left join CustomerCodeBilledAssignmentAssoc on BilledAssignment.GUID = CustomerCodeBilledAssignmentAssoc.BilledAssignmentGUID
                 left join BillingCustomerCode on CustomerCodeBilledAssignmentAssoc.CustomerCodeGUID = BillingCustomerCode.GUID
                 where BilledAssignment.Item_Type in (12)
                 AND ((CustomerCodeBilledAssignmentAssoc.Billing_Start_Date IS NULL
                 OR GETDATE() >= CustomerCodeBilledAssignmentAssoc.Billing_Start_Date)
                 AND (CustomerCodeBilledAssignmentAssoc.Billing_End_Date IS NULL
                 OR GETDATE() <= CustomerCodeBilledAssignmentAssoc.Billing_End_Date))"
        Return sqlBody
    End Function

    ''' <summary>
    ''' Only buttons 0 and 1 are kept. The date test passes when either billing path has an end date
    ''' that is null or in the future. Because a missing left-joined row yields NULL, a row with an
    ''' expired account but no customer code association still passes through the IS NULL branch.
    ''' </summary>
    Private Function GetSetbody() As String
        Dim sqlBody As String
        sqlBody = $"from SetMain 
                 join SetButton on SetMain.GUID = SetButton.SetGUID 
                 join DirectoryLine on SetButton.GUID = DirectoryLine.SetButtonGUID
                 join NumberPlanListing on DirectoryLine.NumberPlanListingGUID = NumberPlanListing.GUID
                 LEFT JOIN DirectoryLineProperties ON DirectoryLine.DirLinePropsGUID = DirectoryLineProperties.GUID 
                 left join SetType on SetMain.SetTypeGUID = SetType.GUID                
                 LEFT join {[switch]} on SetMain.SwitchGUID = {[switch]}.GUID
                 LEFT join SwitchClassOfService on DirectoryLineProperties.ClassOfServiceGUID = SwitchClassOfService.GUID
                 LEFT join ClassOfServiceName on SwitchClassOfService.NameGuid = ClassOfServiceName.GUID
                 left join {site} on SetMain.SiteGUID = {site}.GUID
                 left join OrgData on SetMain.OrganizationGUID = OrgData.GUID
                 left join BilledAssignment on NumberPlanListing.Directory_Number = BilledAssignment.Item_Number_or_Name
                 left join BilledAssignmentAccounts on BilledAssignment.GUID = BilledAssignmentAccounts.BilledAssignmentGUID
                 left join BillingAccount on BilledAssignmentAccounts.BillingAccountGUID = BillingAccount.GUID
                 left join SubscriberMain on SetMain.SubscriberGUID = SubscriberMain.GUID
                 left join CustomerCodeBilledAssignmentAssoc on BilledAssignment.GUID = CustomerCodeBilledAssignmentAssoc.BilledAssignmentGUID
                 left join BillingCustomerCode on CustomerCodeBilledAssignmentAssoc.CustomerCodeGUID = BillingCustomerCode.GUID
                 LEFT join Assignment on SetMain.GUID = Assignment.SetGUID
                 left join CrossConnect on Assignment.GUID = CrossConnect.AssignmentGUID
                 LEFT join {building} on CrossConnect.BuildingGUID = {building}.GUID
                 where SetButton.Button_Number in (0,1)
                 and BilledAssignment.Item_Type in (12)
                 AND ((CustomerCodeBilledAssignmentAssoc.Billing_End_Date > GETDATE()
                 OR CustomerCodeBilledAssignmentAssoc.Billing_End_Date IS NULL)
                 OR (BilledAssignmentAccounts.Billing_End_Date > GETDATE()
                 OR BilledAssignmentAccounts.Billing_End_Date IS NULL))"
        Return sqlBody
    End Function

    ''' <summary>
    ''' The inner join on BilledAssignmentCircuitAssoc keeps only circuits that have an association.
    ''' Item_Type 1 selects the circuit assignments. Only the account end date is tested, so future
    ''' start dates are not filtered out.
    ''' </summary>
    Private Function GetClassicCircuitBody() As String
        Dim sqlBody As String
        sqlBody = $"from {circuit}
                 join CircuitType on {circuit}.CircuitTypeGUID = CircuitType.GUID
                 join {site} on {circuit}.SiteGUID = {site}.GUID
                 join BilledAssignmentCircuitAssoc on {circuit}.GUID = BilledAssignmentCircuitAssoc.CircuitGUID                 
                 left join OrgData on {circuit}.OrganizationGUID = OrgData.GUID
                 left join BilledAssignment on BilledAssignmentCircuitAssoc.BilledAssignmentGUID = BilledAssignment.GUID
                 left join BilledAssignmentAccounts on BilledAssignment.GUID = BilledAssignmentAccounts.BilledAssignmentGUID
                 left join BillingAccount on BilledAssignmentAccounts.BillingAccountGUID = BillingAccount.GUID
                 left join CircuitAlternateName on {circuit}.GUID = CircuitAlternateName.CircuitGUID
                 left join TCOMain on {circuit}.TCOGuid = TCOMain.GUID
                 where BilledAssignment.Item_Type in (1)
                 AND ((BilledAssignmentAccounts.Billing_End_Date > GETDATE()
                 OR BilledAssignmentAccounts.Billing_End_Date IS NULL)
                 OR (BilledAssignmentAccounts.Billing_End_Date > GETDATE()
                 OR BilledAssignmentAccounts.Billing_End_Date IS NULL))"
        Return sqlBody
    End Function

    ''' <summary>
    ''' Uses the same circuit joins as the classic body but bills through
    ''' CustomerCodeBilledAssignmentAssoc, with both start and end dates checked against the current
    ''' date.
    ''' </summary>
    Private Function GetDynamicCircuitBody() As String
        Dim sqlBody As String
        sqlBody = $"from {circuit}
                 join CircuitType on {circuit}.CircuitTypeGUID = CircuitType.GUID
                 join {site} on {circuit}.SiteGUID = {site}.GUID
                 join BilledAssignmentCircuitAssoc on {circuit}.GUID = BilledAssignmentCircuitAssoc.CircuitGUID
                 left join OrgData on {circuit}.OrganizationGUID = OrgData.GUID
                 left join BilledAssignment on BilledAssignmentCircuitAssoc.BilledAssignmentGUID = BilledAssignment.GUID
                 left join CircuitAlternateName on {circuit}.GUID = CircuitAlternateName.CircuitGUID
                 left join TCOMain on {circuit}.TCOGuid = TCOMain.GUID
                 left join CustomerCodeBilledAssignmentAssoc on BilledAssignment.GUID = CustomerCodeBilledAssignmentAssoc.BilledAssignmentGUID
                 left join BillingCustomerCode on CustomerCodeBilledAssignmentAssoc.CustomerCodeGUID = BillingCustomerCode.GUID
                 where BilledAssignment.Item_Type in (1)
                 AND ((CustomerCodeBilledAssignmentAssoc.Billing_Start_Date IS NULL
                 OR GETDATE() >= CustomerCodeBilledAssignmentAssoc.Billing_Start_Date)
                 AND (CustomerCodeBilledAssignmentAssoc.Billing_End_Date IS NULL
                 OR GETDATE() <= CustomerCodeBilledAssignmentAssoc.Billing_End_Date))"
        Return sqlBody
    End Function

    ''' <summary>
    ''' Imported rows are joined to their billing run with no filter, so every imported charge that
    ''' has a run is included.
    ''' </summary>
    Private Function GetImportedChargesBody() As String
        Dim sqlBody As String
        sqlBody = $"from BillingPeriodImportedCharges
                 join BillingPeriodRun on BillingPeriodImportedCharges.BillingRunGUID = BillingPeriodRun.GUID"
        Return sqlBody
    End Function
    Private Function GetImportedCallsBody() As String
        Dim sqlBody As String
        sqlBody = $"from BillingPeriodImportedCalls
                 join BillingPeriodRun on BillingPeriodImportedCalls.BillingRunGUID = BillingPeriodRun.GUID"
        Return sqlBody
    End Function
#End Region

#Region "Columns (by report type)"

    ''' <summary>
    ''' The second argument of each Column is its display order, which BuildColumnDefs sorts on.
    ''' Customer_Code is listed whatever the billing mode, matching the Sets body, which always
    ''' joins BillingCustomerCode.
    ''' </summary>
    Private Function GetDefaultSetColumns() As IEnumerable(Of Column)
        Dim colList As New List(Of Column)

        colList.Add(New Column("NumberPlanListing.Directory_Number", 1))
        colList.Add(New Column($"{building}.Building_Name", 2))
        colList.Add(New Column("OrgData.Organization_Name", 3))
        colList.Add(New Column($"{site}.{site}", 4))
        colList.Add(New Column("BillingCustomerCode.Customer_Code", 5))
        colList.Add(New Column("SwitchClassOfService.Class_Of_Service", 6))
        colList.Add(New Column("ClassOfServiceName.Class_Of_Service_Name", 7))

        Return colList
    End Function

    Private Function GetDefaultImportedChargesColumns() As IEnumerable(Of Column)
        Dim colList As New List(Of Column)
        colList.Add(New Column("BillingPeriodImportedCharges.Item_Number_or_Name", 1))
        colList.Add(New Column("BillingPeriodImportedCharges.Call_Type", 2))
        colList.Add(New Column("BillingPeriodImportedCharges.Organization_Name", 3))
        colList.Add(New Column("BillingPeriodImportedCharges.Customer_Code", 4))
        colList.Add(New Column("BillingPeriodImportedCharges.Funded_Program", 5))
        colList.Add(New Column("BillingPeriodImportedCharges.Account_Number", 6))

        Return colList
    End Function
    Private Function GetDefaultImportedCallsColumns() As IEnumerable(Of Column)
        Dim colList As New List(Of Column)
        ' Because numberPlanListing holds "Extension", this column becomes
        ' BillingPeriodImportedCalls.Extension, so editing that display constant also changes this
        ' column name.
        colList.Add(New Column($"BillingPeriodImportedCalls.{numberPlanListing}", 1))
        colList.Add(New Column("BillingPeriodImportedCalls.Call_Type", 2))
        colList.Add(New Column("BillingPeriodImportedCalls.Call_Date_and_Time", 3))
        colList.Add(New Column("BillingPeriodImportedCalls.Cost", 4))
        colList.Add(New Column("BillingPeriodImportedCalls.Called_Number", 5))
        colList.Add(New Column("BillingPeriodImportedCalls.Data_Usage_In_KB", 6))
        colList.Add(New Column("BillingPeriodImportedCalls.Duration_In_Seconds", 7))
        colList.Add(New Column("BillingPeriodImportedCalls.Organization_Name", 8))
        colList.Add(New Column("BillingPeriodImportedCalls.Customer_Code", 9))
        colList.Add(New Column("BillingPeriodImportedCalls.Funded_Program", 10))
        colList.Add(New Column("BillingPeriodImportedCalls.Account_Number", 11))
        colList.Add(New Column("BillingPeriodImportedCalls.Invoice_Date", 12))
        colList.Add(New Column("BillingPeriodImportedCalls.Invoice_Number", 13))
        colList.Add(New Column("BillingPeriodImportedCalls.Vendor_Name", 14))
        Return colList
    End Function

    ''' <summary>
    ''' Customer_Code is added only in dynamic mode. In classic mode no billing column is selected,
    ''' even though BillingAccount is joined in the body.
    ''' </summary>
    Private Function GetDefaultCircuitColumns() As IEnumerable(Of Column)
        Dim colList As New List(Of Column)
        ' With circuit set to "Circuit", this becomes Circuit.Circuit_Name.
        colList.Add(New Column($"{circuit}.{circuit}_Name", 1))
        colList.Add(New Column("CircuitType.Circuit_Type", 2))
        colList.Add(New Column("OrgData.Organization_Name", 3))
        colList.Add(New Column($"{site}.{site}", 4))
        If useDynamicBilling Then
            colList.Add(New Column("BillingCustomerCode.Customer_Code", 5))
        End If

        Return colList
    End Function

    ''' <summary>
    ''' The order numbers run 1 to 8 in both modes, with Customer_Code added as 9 only when dynamic
    ''' billing is on.
    ''' </summary>
    Private Function GetDefaultCellColumns() As IEnumerable(Of Column)
        Dim colList As New List(Of Column)
        colList.Add(New Column("CellPhoneMain.Telephone_Number", 1))
        colList.Add(New Column("CellPhoneType.Cell_Phone_Type", 2))
        colList.Add(New Column("CellPhoneMain.End_User", 3))
        colList.Add(New Column($"{vendor}.Vendor_Name", 4))
        colList.Add(New Column("CellPhoneMain.Tariff", 5))
        colList.Add(New Column("CellPhoneMain.Purchase_Order_Number", 6))
        colList.Add(New Column("OrgData.Organization_Name", 7))
        colList.Add(New Column($"{site}.{site}", 8))
        If useDynamicBilling Then
            colList.Add(New Column("BillingCustomerCode.Customer_Code", 9))
        End If

        Return colList
    End Function

#End Region

#Region "Build ColumnDefs from Columns"
    ''' <summary>
    ''' Sorts the columns by order and emits one def per column, named by the part after the first
    ''' period. A closing GUID def is appended last, so ColumnDefs always has one more entry than
    ''' the Column list; for example, the seven Sets columns give eight defs.
    ''' </summary>
    Private Function BuildColumnDefs(list As IEnumerable(Of Column)) As IEnumerable(Of ColumnDef)
        ' Sorting makes the def order follow the order numbers rather than the order in which
        ' columns were added to the list.
        list = list.OrderBy(Function(x) x.order).ToList
        Dim columnDefList As New List(Of ColumnDef)
        For Each col In list
            ' Example: for "Building.Building_Name", IndexOf gives 8, so frstPeriod is 9 and
            ' length is 22, and Substring(9, 13) returns "Building_Name". A name with no period
            ' gives IndexOf -1, so frstPeriod is 0 and the whole name is kept.
            Dim frstPeriod = col.columnName.IndexOf("."c) + 1, length = col.columnName.Length
            Dim columnWODot = col.columnName.Substring(frstPeriod, length - frstPeriod)
            ' Every data column gets the same fixed flags and sizes; only the name, which is used
            ' for both name arguments, differs between columns.
            columnDefList.Add(New ColumnDef(False, True, False, True, "", columnWODot, columnWODot, 1000, 0, True, True, True, 250))
        Next
        ' The GUID def is always added, with its flags and sizes set differently from the data
        ' columns.
        columnDefList.Add(New ColumnDef(False, True, False, False, "", "GUID", "GUID", 0, 0, False, False, False, 0))
        Return columnDefList
    End Function
#End Region

End Class
