' Builds a charge summary by type of service for selected billed history records and billing
' accounts, and returns it in the model state as a DataSet. DoList passes straight to
' DoSummaryReport. DoSummaryReport reads the GUID lists and an optional sort clause from the model
' state's HashTable, gets a parameterised query from GetSummary_Command, runs it, and marks the
' table's columns for display. The query sums equipment service charges and call record costs
' separately, stacks them with UNION ALL, and sums again per billed history, account, type of
' service, description and date. The ColumnNames enum ties the SQL aliases to the DataTable
' columns that SetExtendedColumnProperties looks up.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Binding.ADONet.Properties

Public Class TypeOfServiceReport
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' This is Shared because it is evaluated inside the MyBase.New call, where instance members
    ''' cannot yet be used.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim settings As New DAOBaseHelper(New Common.Actions.TypeOfServiceReport, "Type of Service Summary Report")
        Return settings
    End Function

    ''' <summary>
    ''' Each member's name is used as it stands as a SQL alias, as an outer select and group-by
    ''' column, and as the DataTable column looked up for display. Renaming a member therefore
    ''' changes all of these, and the caption too.
    ''' </summary>
    Enum ColumnNames
        BilledHistoryGUID
        BillingAccountGUID
        Account_Number
        Charge
        Type_Of_Service
        TSDesc
        Billing_End_Date
    End Enum

#Region " Do Do Do Do "

    Protected Overrides Sub DoList(ByVal modelState As Utilities.ModelState)
        DoSummaryReport(modelState)
    End Sub

    Private Sub DoSummaryReport(ByVal modelState As Utilities.ModelState)
        Dim doHelper As New DAOHelper
        ' The code reads Items(0) and Items(1) without checking the count. The first item's value
        ' is the billed history GUID list and the second is the billing account list, each a comma
        ' separated string of quoted GUIDs.
        Dim group As Utilities.Search.Group = TryCast(modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)

        If group Is Nothing Then
            Throw New Exception("A list of billing history guids are required to show this view")
        End If
        Dim billedHistoryGuidList As Utilities.Search.Item = group.Items(0)
        Dim billedHistoryAccountNumberList As Utilities.Search.Item = group.Items(1)
        Dim billedHistoryStringList As String
        Dim accountStringList As String
        billedHistoryStringList = CType(billedHistoryGuidList.ParameterValue, String)
        accountStringList = CType(billedHistoryAccountNumberList.ParameterValue, String)
        ' An empty account list becomes the single entry NULL. The account filter then binds one
        ' null parameter and the report comes back empty, instead of New Guid failing on an empty
        ' string.
        If (accountStringList = "") Then
            accountStringList = "NULL"
        End If
        Dim OrderBy As String = ""
        If modelState.HashTable.Item("OrderByClause") IsNot Nothing Then
            OrderBy = modelState.HashTable.Item("OrderByClause").ToString
            'Only accept a plain order by clause of column names
            If Not System.Text.RegularExpressions.Regex.IsMatch(OrderBy, "^\s*order\s+by\s+[\w\.\[\]]+(\s+(asc|desc))?(\s*,\s*[\w\.\[\]]+(\s+(asc|desc))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' A clause such as "ORDER BY Account_Number DESC, t.TSDesc" passes unchanged.
                ' "order by Charge; x" fails on the semicolon and is dropped, and rows then come
                ' back unsorted. The clause follows the outer GROUP BY, so it may only name the
                ' outer ColumnNames columns.
                OrderBy = ""
            End If
        End If
        Dim ds As New DataSet

        Dim cmd As Data.Common.DbCommand = GetSummary_Command(doHelper, billedHistoryStringList, accountStringList, OrderBy)
        ds = doHelper.DB.ExecuteDataSet(cmd)
        ds.Tables(0).TableName = "TypeServiceSummary"

        SetExtendedColumnProperties(ds.Tables(0))

        ' Callers pick up the result under the key "DataSet".
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    Private Function GetSummary_Command(ByVal doHelper As DAOHelper, ByVal billedHistoryStringList As String, ByVal accountStringList As String, ByVal orderBy As String) As Data.Common.DbCommand

        Dim esa As New Common.Schema.View.EquipmentServiceAssignedList
        Dim callRecords As New Common.Schema.View.CallRecordList
        Dim ba As New Common.Schema.BillingAccount
        Dim bh As New Common.Schema.BilledHistory
        Dim tos As New Common.Schema.TypeOfService

        ' If the group exists but its billed history value is empty, the request is rejected here,
        ' before any SQL is built.
        If billedHistoryStringList = "" Then
            Throw New Exception("A list of billing history guids are required to show this view.")
        End If

        With doHelper
            Dim c As New DAOHelper.DAOCommandBuilder(doHelper)

            ' The outer select sums Charge again because one billed history, account and type of
            ' service can appear in both branches. For example, 40.00 of equipment charges plus
            ' 12.50 of calls for the same type give one row of 52.50.
            c.AddRawSQLText("Select ")
            c.AddRawSQLText(ColumnNames.BilledHistoryGUID.ToString & ",")
            c.AddRawSQLText(ColumnNames.BillingAccountGUID.ToString & ",")
            c.AddRawSQLText(ColumnNames.Account_Number.ToString & ",")
            c.AddRawSQLText("Sum(charge) AS " & ColumnNames.Charge.ToString & ",")
            c.AddRawSQLText(ColumnNames.Type_Of_Service.ToString & ",")
            c.AddRawSQLText(ColumnNames.TSDesc.ToString & ",")
            c.AddRawSQLText(ColumnNames.Billing_End_Date.ToString & " FROM ( ")

            ' The first branch sums NonMissionFundedCharge from equipment service assignments.
            ' Bill_From_Date is returned under the name Billing_End_Date.
            c.AddRawSQLText(" Select ")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.Account_Number, True) & ",")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.GUID, True) & " as " & ColumnNames.BillingAccountGUID.ToString & ",")
            c.AddRawSQLText(esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.BilledHistoryGUID) + ",")
            c.AddRawSQLText("SUM(" + esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.NonMissionFundedCharge) + ")")
            c.AddRawSQLText(" as " & ColumnNames.Charge.ToString & ",")
            c.AddRawSQLText(esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.TypeOfServiceGUID) & " AS " & ColumnNames.Type_Of_Service.ToString & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.Description) & " AS " & ColumnNames.TSDesc.ToString & ",")
            c.AddRawSQLText(bh.Fn(Schema.BilledHistory.Fields.Bill_From_Date) & " AS " & ColumnNames.Billing_End_Date.ToString)
            c.AddRawSQLText(" FROM " & esa.ViewName)
            c.AddRawSQLText(" INNER JOIN " & bh.TableName & " ON " & bh.Fn(Schema.BilledHistory.Fields.GUID, True) & " = " & esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.BilledHistoryGUID))
            c.AddRawSQLText(" INNER JOIN " & ba.TableName & " ON " & ba.Fn(Schema.BillingAccount.Fields.GUID, True) & " = " & bh.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, True))
            c.AddRawSQLText(" INNER JOIN " & tos.TableName & " ON " & tos.Fn(Schema.TypeOfService.Fields.GUID, True) & " = " & esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.TypeOfServiceGUID))
            c.AddRawSQLText(" Where " & bh.Fn(Schema.BilledHistory.Fields.GUID, True))
            ' AddGuidInList appends an index to each parameter name. "'g1','g2'" therefore binds
            ' BilledHistoryGUID0 and BilledHistoryGUID1.
            AddGuidInList(c, "BilledHistoryGUID", billedHistoryStringList)
            c.AddRawSQLText(" AND " & ba.Fn(Schema.BillingAccount.Fields.GUID, True))
            AddGuidInList(c, "BillingAccountGUID", accountStringList)
            c.AddRawSQLText(" GROUP BY ")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.Account_Number, True) & ",")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.GUID, True) & ",")
            c.AddRawSQLText(esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.BilledHistoryGUID) + ",")
            c.AddRawSQLText(esa.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.TypeOfServiceGUID) + ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.Description) + ",")
            c.AddRawSQLText(bh.Fn(Schema.BilledHistory.Fields.Bill_From_Date))

            ' UNION ALL matches columns by position and takes their names from the first branch,
            ' so both selects must keep the same column order. UNION ALL also keeps duplicate
            ' rows, which a plain UNION would merge, losing charges that happen to be equal.
            c.AddRawSQLText(" UNION ALL ")

            ' The second branch sums call record costs, matching each call's FunctionalityGUID to
            ' a type of service. This lets both branches group on the TypeOfService GUID.
            c.AddRawSQLText(" Select ")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.Account_Number, True) & ",")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.GUID, True) & " as " & ColumnNames.BillingAccountGUID.ToString & ",")
            c.AddRawSQLText(callRecords.Fn(Common.Schema.View.CallRecordList.Fields.BilledHistoryGUID) & " as " & ColumnNames.BilledHistoryGUID.ToString & ",")
            c.AddRawSQLText("SUM(" + callRecords.Fn(Common.Schema.View.CallRecordList.Fields.Cost, False) + ")")
            c.AddRawSQLText(" as " & ColumnNames.Charge.ToString & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.GUID, True) & " AS " & ColumnNames.Type_Of_Service.ToString & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.Description) & " AS " & ColumnNames.TSDesc.ToString & ",")
            c.AddRawSQLText(bh.Fn(Schema.BilledHistory.Fields.Bill_From_Date) & " AS " & ColumnNames.Billing_End_Date.ToString)
            c.AddRawSQLText(" FROM " & callRecords.ViewName)
            c.AddRawSQLText(" INNER JOIN " & bh.TableName & " ON " & bh.Fn(Schema.BilledHistory.Fields.GUID, True) & " = " & callRecords.Fn(Common.Schema.View.CallRecordList.Fields.BilledHistoryGUID))
            c.AddRawSQLText(" INNER JOIN " & ba.TableName & " ON " & bh.Fn(Schema.BilledHistory.Fields.BillingAccountGUID) & " = " & ba.Fn(Schema.BillingAccount.Fields.GUID, True))
            c.AddRawSQLText(" INNER JOIN " & tos.TableName & " ON " & tos.Fn(Schema.TypeOfService.Fields.GUID, True) & " = " & callRecords.Fn(Common.Schema.View.CallRecordList.Fields.FunctionalityGUID))
            c.AddRawSQLText(" Where " & bh.Fn(Schema.BilledHistory.Fields.GUID, True))
            ' The Call prefix keeps these parameter names apart from the first branch's, because
            ' the same two lists are bound a second time here.
            AddGuidInList(c, "CallBilledHistoryGUID", billedHistoryStringList)
            c.AddRawSQLText(" AND " & ba.Fn(Schema.BillingAccount.Fields.GUID, True))
            AddGuidInList(c, "CallBillingAccountGUID", accountStringList)
            c.AddRawSQLText(" GROUP BY ")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.Account_Number, True) & ",")
            c.AddRawSQLText(ba.Fn(Schema.BillingAccount.Fields.GUID, True) & ",")
            c.AddRawSQLText(callRecords.Fn(Common.Schema.View.CallRecordList.Fields.BilledHistoryGUID) & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.GUID, True) & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.Description) & ",")
            c.AddRawSQLText(tos.Fn(Schema.TypeOfService.Fields.GUID, True) & ",")
            c.AddRawSQLText(bh.Fn(Schema.BilledHistory.Fields.Bill_From_Date))
            ' A derived table in FROM must have an alias, and the outer group-by refers to its
            ' columns through t.
            c.AddRawSQLText(") t ")
            c.AddRawSQLText(" GROUP BY ")
            c.AddRawSQLText("t." & ColumnNames.BilledHistoryGUID.ToString & ",")
            c.AddRawSQLText("t." & ColumnNames.BillingAccountGUID.ToString & ",")
            c.AddRawSQLText("t." & ColumnNames.Account_Number.ToString & ",")
            c.AddRawSQLText("t." & ColumnNames.Type_Of_Service.ToString & ",")
            c.AddRawSQLText("t." & ColumnNames.TSDesc.ToString & ",")
            c.AddRawSQLText("t." & ColumnNames.Billing_End_Date.ToString)
            ' orderBy is either a clause that passed the pattern check or an empty string.
            c.AddRawSQLText(" " & orderBy)

            Return c.BuildDbCommand(True)
        End With
    End Function

    ''' <summary>
    ''' Writes " in (@name0, @name1, ...)" with one Guid parameter for each entry of the comma
    ''' separated list, such as "'guid1','guid2'"; the quotes around an entry are dropped, and
    ''' the entry NULL becomes a null parameter, which matches no row.
    ''' </summary>
    Private Shared Sub AddGuidInList(ByVal c As DAOHelper.DAOCommandBuilder, ByVal parameterName As String, ByVal guidList As String)
        ' Any entry that is neither GUID text nor NULL makes New Guid throw a FormatException.
        ' This includes the empty entry left by a trailing comma.
        Dim entries() As String = guidList.Split(","c)
        c.AddRawSQLText(" in (")
        For index As Integer = 0 To entries.Length - 1
            ' Trimming spaces, then quotes, then spaces again accepts entries with blanks both
            ' outside and inside the quotes, such as " ' g1 ' ".
            Dim entry As String = entries(index).Trim.Trim("'"c).Trim
            If index > 0 Then c.AddRawSQLText(", ")
            c.AddSQLParameter(parameterName & index, If(String.Equals(entry, "NULL", StringComparison.OrdinalIgnoreCase), CObj(DBNull.Value), New Guid(entry)), DbType.Guid)
        Next
        c.AddRawSQLText(")")
    End Sub

#End Region

    ''' <summary>
    ''' The columns must carry the ColumnNames aliases, which GetSummary_Command gives them.
    ''' </summary>
    Private Sub SetExtendedColumnProperties(ByVal table As DataTable)
        Common.Display.Properties.ColumnVisible(table.Columns(ColumnNames.BilledHistoryGUID.ToString), True) = False
        Common.Display.Properties.ColumnVisible(table.Columns(ColumnNames.BillingAccountGUID.ToString), True) = False

        Common.Display.Properties.ColumnDataFormat(table.Columns(ColumnNames.Charge.ToString)) = DataFormat.Currency
        Common.Display.Properties.ColumnDataFormat(table.Columns(ColumnNames.Billing_End_Date.ToString)) = DataFormat.DateOnly

        ' Each caption is the column name with underscores replaced by spaces. "Account_Number"
        ' becomes "Account Number", while "TSDesc" stays as it is.
        For Each col As DataColumn In table.Columns
            col.Caption = col.ColumnName.Replace("_", " ")
        Next

    End Sub
End Class
