' Counts, imports and prices call records for a vendor invoice file using SQL text assembled from
' schema name helpers. ListCountActiveCalls and ImportActiveCalls share one FROM/WHERE builder, so
' the calls counted before an import are the same calls the import copies. ImportActiveCalls
' copies those calls into the vendor imported call table and stamps them with the invoice file
' GUID. After that, ListCountActiveCallsByPrjFileGUID can count them, UpdateCosts can reprice them
' and ListCostVendorCalls can total them. Every method opens its own DAO manager and command, and
' no state is kept between calls.
Imports System.Data.Common
Imports System.Globalization
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
Public Class VendorInvoiceActiveCalls
#Region " Nested Classes "
    ''' <summary>
    ''' Result of the two count queries: the number of matching calls and their summed duration.
    ''' </summary>
    Public Class ActiveCallCounts
        Public RecCount As Integer
        Public TotalDuration As Double
    End Class

    ''' <summary>
    ''' Summed local and foreign-currency cost for one vendor invoice file.
    ''' </summary>
    Public Class VendorCallCosts
        Public Cost As Decimal
        Public ForeignCost As Decimal
    End Class
#End Region

    ''' <summary>
    ''' Counts unimported, billable calls in the date range and filters, without changing any data.
    ''' </summary>
    Public Shared Function ListCountActiveCalls(startDate As Date, endDate As Date, siteCollection As List(Of Guid), switchCollection As List(Of Guid), callTypeCollection As List(Of Guid)) As ActiveCallCounts
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim schemaCallRecord As New DTO.Table.CallRecord.SchemaName
        Dim schemaCallTypes As New DTO.Table.UCECallTypes.SchemaName

        ' The duration sum is aliased to the unqualified column name so it can be read back by
        ' that name below.
        cmdBuilder.Append(String.Format("SELECT COUNT(*) AS {0}, SUM({1}) as {2} 
                   {3}",
                                        "Count",
                                        schemaCallRecord.FnCallDuration(True),
                                        schemaCallRecord.FnCallDuration(False),
                                        ListCountActiveCalls_FROMClause(startDate, endDate, siteCollection, switchCollection, callTypeCollection)))

        Dim pCallCounts As New ActiveCallCounts
        Dim callCounts As DataSet
        Using dbCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            callCounts = daoManager.FillManager.FillDataSet(dbCmd, schemaCallRecord.TableOrViewName, False, False)
            ' An aggregate query without GROUP BY returns exactly one row even when nothing
            ' matches, so Rows(0) exists.
            Dim dr As DataRow = callCounts.Tables(0).Rows(0)
            ' 0 is passed as the fallback value, covering the NULL that SUM returns when no calls
            ' match.
            pCallCounts.RecCount = ConvHelper.TryInteger(dr.Item("Count"), 0)
            pCallCounts.TotalDuration = ConvHelper.TryDouble(dr.Item(schemaCallRecord.FnCallDuration(False)), 0)
        End Using
        Return pCallCounts
    End Function

    ''' <summary>
    ''' Counts the calls already stamped with this file GUID, which is what ImportActiveCalls
    ''' writes.
    ''' </summary>
    Public Shared Function ListCountActiveCallsByPrjFileGUID(VendorMediaImportPrjFileGUID As Guid) As ActiveCallCounts
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim schemaCallRecord As New DTO.Table.CallRecord.SchemaName

        cmdBuilder.Append(String.Format("SELECT COUNT(*) AS {0}, SUM({1}) as {2}",
                                        "Count",
                                        schemaCallRecord.FnCallDuration(True),
                                        schemaCallRecord.FnCallDuration(False)))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(schemaCallRecord.TableOrViewName)
        cmdBuilder.AddWhereClause()
        ' Unlike the other queries here, this GUID goes through AddSQLExpression with DbType.Guid
        ' instead of being formatted into the text.
        cmdBuilder.AddSQLExpression(schemaCallRecord.FnVendorMediaImportPrjFileGUID(False), "=", VendorMediaImportPrjFileGUID, DbType.Guid)

        Dim pCallCounts As New ActiveCallCounts
        Dim callCounts As DataSet
        Using dbCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            callCounts = daoManager.FillManager.FillDataSet(dbCmd, schemaCallRecord.TableOrViewName, False, False)
            Dim dr As DataRow = callCounts.Tables(0).Rows(0)
            pCallCounts.RecCount = ConvHelper.TryInteger(dr.Item("Count"), 0)
            pCallCounts.TotalDuration = ConvHelper.TryDouble(dr.Item(schemaCallRecord.FnCallDuration(False)), 0)
        End Using
        Return pCallCounts
    End Function

    ''' <summary>
    ''' Builds the shared FROM and WHERE text. The site, switch and call-type lists must not be
    ''' Nothing, because For Each over Nothing throws; an empty list adds no condition.
    ''' </summary>
    Private Shared Function ListCountActiveCalls_FROMClause(startDate As Date, endDate As Date, siteCollection As List(Of Guid), switchCollection As List(Of Guid), callTypeCollection As List(Of Guid)) As String
        Dim schemaCallRecord As New DTO.Table.CallRecord.SchemaName
        Dim schemaCallTypes As New DTO.Table.UCECallTypes.SchemaName
        ' Call types flagged do-not-bill are excluded, while a false or NULL flag passes. The
        ' project, group, file and billed-history columns must all be NULL, meaning the call is
        ' not yet imported or billed. Dates use the invariant sortable format. The end bound adds
        ' one day and is exclusive, so an endDate at 00:00 includes every call on that day.
        Dim fromClause As String = String.Format(" FROM {0} INNER JOIN {1} ON {2} = {3}
            WHERE({4} = 'False' OR {5} IS NULL) AND 
                ({6} >= '{7}' AND {8} < DATEADD(d, 1, '{9}')) AND 
				({10} IS NULL AND {11} IS NULL AND 
                {12} IS NULL AND {13} IS NULL)",
                                                 schemaCallRecord.TableOrViewName,
                                                 schemaCallTypes.TableOrViewName,
                                                 schemaCallRecord.FnCallType(True),
                                                 schemaCallTypes.FnCallType(True),
                                                 schemaCallTypes.FnDoNotBill(True),
                                                 schemaCallTypes.FnDoNotBill(True),
                                                 schemaCallRecord.FnCallDate(True),
                                                 startDate.ToString("s", CultureInfo.InvariantCulture),
                                                 schemaCallRecord.FnCallDate(True),
                                                 endDate.ToString("s", CultureInfo.InvariantCulture),
                                                 schemaCallRecord.FnVendorMediaImportProjectGUID(True),
                                                 schemaCallRecord.FnVendorMediaImportPrjGroupGUID(True),
                                                 schemaCallRecord.FnVendorMediaImportPrjFileGUID(True),
                                                 schemaCallRecord.FnBilledHistoryGUID(True))
        ' Each non-empty list adds one AND group, so a call must match every supplied filter kind
        ' and any GUID within a kind.
        fromClause += ListCountActiveCalls_WHEREFiltersGUID(DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Site, siteCollection)
        fromClause += ListCountActiveCalls_WHEREFiltersGUID(DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Switch, switchCollection)
        fromClause += ListCountActiveCalls_WHEREFiltersGUID(DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.CallType, callTypeCollection)

        Return fromClause
    End Function

    ''' <summary>
    ''' Builds " AND (col = 'g1' OR col = 'g2')" from the list; one GUID gives " AND (col = 'g1')".
    ''' </summary>
    Private Shared Function ListCountActiveCalls_WHEREFiltersGUID(filterType As DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType, filterItems As List(Of Guid)) As String
        Dim isFirstAdd As Boolean = True
        Dim sqlString As String = ""
        Dim schemaCallRecord As New DTO.Table.CallRecord.SchemaName
        Dim schemaCallTypes As New DTO.Table.UCECallTypes.SchemaName
        ' A filter type other than these three falls through and yields an empty string.
        Select Case filterType
            Case DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Site
                For Each filterGuid As Guid In filterItems
                    If (isFirstAdd) Then
                        sqlString = String.Format(" AND ({0} = '{1}'", schemaCallRecord.FnSiteGUID(True), filterGuid)
                    Else
                        sqlString &= String.Format(" OR {0} = '{1}'", schemaCallRecord.FnSiteGUID(True), filterGuid)
                    End If
                    isFirstAdd = False
                Next
            Case DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Switch
                For Each filterGuid As Guid In filterItems
                    If (isFirstAdd) Then
                        sqlString = String.Format(" AND ({0} = '{1}'", schemaCallRecord.FnSwitchGUID(True), filterGuid)
                    Else
                        sqlString &= String.Format(" OR {0} = '{1}'", schemaCallRecord.FnSwitchGUID(True), filterGuid)
                    End If
                    isFirstAdd = False
                Next
            Case DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.CallType
                For Each filterGuid As Guid In filterItems
                    If (isFirstAdd) Then
                        ' The call-type filter uses the joined call types table's GUID column, not
                        ' a column on the call record.
                        sqlString = String.Format(" AND ({0} = '{1}'", schemaCallTypes.FnGUID(True), filterGuid)
                    Else
                        sqlString &= String.Format(" OR {0} = '{1}'", schemaCallTypes.FnGUID(True), filterGuid)
                    End If
                    isFirstAdd = False
                Next
        End Select
        ' The closing parenthesis is added only when an opening one was written.
        If sqlString <> "" Then
            sqlString &= ")"
        End If
        Return sqlString
    End Function

    ''' <summary>
    ''' Imports Matching ActiveCallRecords
    ''' </summary>
    Public Shared Function ImportActiveCalls(VendorInvoiceFileGUID As Guid, startDate As Date, endDate As Date, siteCollection As List(Of Guid), switchCollection As List(Of Guid), callTypeCollection As List(Of Guid)) As Integer
        ' Returns the count that ExecuteNonQuery reports for the two-statement batch.
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim schemaVendorImportedCallRecord As New DTO.Table.VendorImportedCallRecord.SchemaName
        Dim schemaCallRecord As New DTO.Table.CallRecord.SchemaName

        ' The INSERT must run before the UPDATE. The UPDATE sets the file GUID column that the
        ' shared WHERE requires to be NULL, so once it runs those calls no longer match. This
        ' keeps a repeated import from copying them again. Each copied row gets a NEWID() key and
        ' carries this file GUID. The State column is bracketed and qualified by hand on both
        ' sides of the copy.
        cmdBuilder.Append(String.Format("INSERT INTO {0}({1}, {2}, {3},  
                {4}, {5}, {6}, {7}, 
	            {8}, {9}, {10}, [{11}], {12}, 
                {13}, {14}, {15}, {16}, 
                {17}, {18}) 
            SELECT NEWID(), {19}, {20}, 
                {21}, {22}, {23}, {24}, 
                {25}, {26}, {27}, {28}.[{29}], {30}, 
	            {31}, {32}, {33}, {34}, 
                {35}, '{36}'
            {37}

            UPDATE {38} SET {39} = '{40}'
            {41}",
            schemaVendorImportedCallRecord.TableOrViewName,
            schemaVendorImportedCallRecord.FnGUID(False), schemaVendorImportedCallRecord.FnBillingAccountGUID(False), schemaVendorImportedCallRecord.FnOrganizationGUID(False),
            schemaVendorImportedCallRecord.FnSiteGUID(False), schemaVendorImportedCallRecord.FnCallDateandTime(False), schemaVendorImportedCallRecord.FnExtension(False), schemaVendorImportedCallRecord.FnCommercialNumber(False),
            schemaVendorImportedCallRecord.FnCallType(False), schemaVendorImportedCallRecord.FnAuthCode(False), schemaVendorImportedCallRecord.FnCountry(False), schemaVendorImportedCallRecord.FnState(False), schemaVendorImportedCallRecord.FnCity(False),
            schemaVendorImportedCallRecord.FnCalledNumber(False), schemaVendorImportedCallRecord.FnCost(False), schemaVendorImportedCallRecord.FnDurationInSeconds(False), schemaVendorImportedCallRecord.FnForeignCurrency(False), schemaVendorImportedCallRecord.FnSubscriberGUID(False),
            schemaVendorImportedCallRecord.FnVendorInvoiceFileGUID(False),
            schemaCallRecord.FnBACGUID(True), schemaCallRecord.FnOrgGUID(True), schemaCallRecord.FnSiteGUID(True), schemaCallRecord.FnCallDate(True), schemaCallRecord.FnExtension(True),
            schemaCallRecord.FnCommercialNumber(True), schemaCallRecord.FnCallType(True), schemaCallRecord.FnAuthCode(True), schemaCallRecord.FnCountry(True), schemaCallRecord.TableOrViewName,
            schemaCallRecord.FnState(False), schemaCallRecord.FnCity(True), schemaCallRecord.FnCalledNumber(True), schemaCallRecord.FnCost(True), schemaCallRecord.FnCallDuration(True),
            schemaCallRecord.FnForeignCurrency(True), schemaCallRecord.FnSubscriberGUID(True), VendorInvoiceFileGUID,
            ListCountActiveCalls_FROMClause(startDate, endDate, siteCollection, switchCollection, callTypeCollection),
            schemaCallRecord.TableOrViewName,
            schemaCallRecord.FnVendorMediaImportPrjFileGUID(True), VendorInvoiceFileGUID,
            ListCountActiveCalls_FROMClause(startDate, endDate, siteCollection, switchCollection, callTypeCollection)))
        ' Both statements share one command; the FROM clause is built twice with the same
        ' arguments, so they select the same calls.
        Using dbCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            Return daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
        End Using
    End Function

    ''' <summary>
    ''' Reprices every imported call of the file as duration times a per-second rate. This
    ''' overwrites the costs copied from the call records.
    ''' </summary>
    Public Shared Sub UpdateCosts(VendorInvoiceFileGUID As Guid, costPerSec As Double, foreignCostPerSec As Double, useRounding As Boolean)
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim schemaVendorImportedCallRecord As New DTO.Table.VendorImportedCallRecord.SchemaName
        Dim selectClause As String

        ' With rounding, 7 seconds at 0.0015 gives ROUND(0.0105, 2) = 0.01; without it the stored
        ' value is 0.0105. Rates use the invariant culture so the SQL always gets a dot as decimal
        ' separator.
        If useRounding Then
            selectClause = String.Format("SET {0} = ROUND({1} * {2},2),  
                    {3} = ROUND({4} * {5},2)",
                                         schemaVendorImportedCallRecord.FnCost(False), schemaVendorImportedCallRecord.FnDurationInSeconds(False), costPerSec.ToString(CultureInfo.InvariantCulture), schemaVendorImportedCallRecord.FnForeignCurrency(False),
                                         schemaVendorImportedCallRecord.FnDurationInSeconds(False), foreignCostPerSec.ToString(CultureInfo.InvariantCulture))
        Else
            selectClause = String.Format("SET {0} = {1} * {2},  
                    {3} = {4} * {5}",
                                         schemaVendorImportedCallRecord.FnCost(False), schemaVendorImportedCallRecord.FnDurationInSeconds(False), costPerSec.ToString(CultureInfo.InvariantCulture), schemaVendorImportedCallRecord.FnForeignCurrency(False),
                                         schemaVendorImportedCallRecord.FnDurationInSeconds(False), foreignCostPerSec.ToString(CultureInfo.InvariantCulture))
        End If

        cmdBuilder.Append(String.Format("UPDATE {0} {1}                     
                WHERE ({2}  = '{3}')",
            schemaVendorImportedCallRecord.TableOrViewName,
            selectClause,
            schemaVendorImportedCallRecord.FnVendorInvoiceFileGUID(False), VendorInvoiceFileGUID))

        Using dbCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
        End Using
    End Sub

    ''' <summary>
    ''' Totals local and foreign cost for the file. With no rows, both SUMs are NULL and the
    ''' fallback of 0 is passed.
    ''' </summary>
    Public Shared Function ListCostVendorCalls(VendorInvoiceFileGUID As Guid) As VendorCallCosts
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim schemaVendorImportedCallRecord As New DTO.Table.VendorImportedCallRecord.SchemaName

        ' Each sum is aliased to its own column name so the values can be read back by those
        ' names.
        cmdBuilder.Append(String.Format("SELECT SUM({0}) AS {1}, SUM({2}) AS {3}
                   FROM {4} WHERE {5} = '{6}'",
                                        schemaVendorImportedCallRecord.FnCost(False), schemaVendorImportedCallRecord.FnCost(False),
                                        schemaVendorImportedCallRecord.FnForeignCurrency(False), schemaVendorImportedCallRecord.FnForeignCurrency(False),
                                        schemaVendorImportedCallRecord.TableOrViewName, schemaVendorImportedCallRecord.FnVendorInvoiceFileGUID(False), VendorInvoiceFileGUID))

        Dim pCallCounts As New VendorCallCosts
        Dim callCounts As DataSet
        Using dbCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            callCounts = daoManager.FillManager.FillDataSet(dbCmd, schemaVendorImportedCallRecord.TableOrViewName, False, False)
            Dim dr As DataRow = callCounts.Tables(0).Rows(0)
            pCallCounts.Cost = ConvHelper.TryDecimal(dr.Item(schemaVendorImportedCallRecord.FnCost(False)), 0)
            pCallCounts.ForeignCost = ConvHelper.TryDecimal(dr.Item(schemaVendorImportedCallRecord.FnForeignCurrency(False)), 0)
        End Using
        Return pCallCounts
    End Function

End Class
End Namespace
