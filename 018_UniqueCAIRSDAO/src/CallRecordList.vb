' Serves call-record queries for a data layer driven by model state. ManageCustomActionKey routes
' each custom action key to a handler. The handler reads its inputs from the model state's
' HashTable, then either builds SQL through DAOCommandBuilder or hands a Search.Group to the
' inherited DoList, and writes the result back into the same HashTable. Most handlers leave a
' DataSet under "DataSet"; the counting handlers leave an integer under "HowMany", and the bill
' summary may also leave "LoadOnDemand_RecordCount". Do_CountAll and Do_ListRange read the same
' "IsParent", "DistinctFldName" and "WhereClause" keys, so a caller that sends identical values to
' both gets a total and pages that describe the same rows.
Imports System.Data.Common
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Keys.Security
Imports Unique.Cairs.Carriers
Imports Unique.CAIRS.Common.DataBase
Imports Unique.CUtil
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CAIRS.Common.Interfaces

''' <summary>
''' Adds call-record actions to DAOBase; everything beyond the base class is reached through the
''' custom action keys handled in ManageCustomActionKey.
''' </summary>
Public Class CallRecordList
    Inherits Unique.CAIRS.DAO.DAOBase


#Region " Constructors "
    Public Sub New()
        MyBase.New(New DAOBaseHelper("Call record list", DAOBaseHelper.Options.ExcludeAllActions))
    End Sub
#End Region

#Region " Properties "
    Private m_ModelState As Utilities.ModelState
    Private m_BeginTime, m_EndTime As DateTime
#End Region

#Region " Custom Action Manager "
    ''' <summary>
    ''' Each key is matched exactly against the literals below, and any key not listed goes to the
    ''' base implementation. "CallRecord.LIST", without the "List" suffix, routes to Do_List, which
    ''' returns only a row count.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "CallRecordList.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)
            Case "CallRecord.LIST"
                Do_List(p_modelState)
            Case "CallRecordList.LIST"
                Do_CallRecordList_List(p_modelState)
            Case "CallRecordList.LIST.Range"
                Do_ListRange(p_modelState)
            Case "CallRecordList.LIST.CountAll"
                Do_CountAll(p_modelState)
            Case "CallRecordList.LIST.GetCallChargesDetail" ' UF-653 Manager Portal
                Do_GetCallChargesDetail(p_modelState)
            Case "CallRecordList.LIST.GetCallChargesDetailForSMAllAcc" ' UF-653 Manager Portal
                Do_GetCallChargesDetailForSMALLAcc(p_modelState)
            Case "CallRecordList.LIST.SearchCallCharges" ' UF-653 Manager Portal
                Do_SearchCallCharges(p_modelState)
            Case "CallRecordList.LIST.SearchCallChargesForAllAcc" ' UF-653 Manager Portal
                Do_SearchCallChargesForAllAcc(p_modelState)
            Case "CallRecordList.LIST.GetCallChargesDetailForShowAll" ' UF-653 Manager Portal
                Do_GetCallChargesDetailForShowAll(p_modelState)
            Case "CallRecordList.LIST.CallRecordByNumberAndDate"
                Do_CallRecordByNumberAndDate(p_modelState)
            Case "CallRecordList.LIST.CallRecordBillSummary"
                Do_CallRecordBillSummary(p_modelState)
            Case "CallRecordList.INSERT.BEGIN.CallRecordViewInsertBegin"
                Do_CallRecordListInsertBegin(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
#End Region

#Region " ActiveCalls "
    ''' <summary>
    ''' Lets the inherited DoList fill "DataSet" through the ActiveCalls DisplayListSP display, then
    ''' tags selected columns with display formats so they render as date-time, date or currency.
    ''' </summary>
    Private Sub Do_CallRecordList_List(ByVal p_modelState As Utilities.ModelState)

        Dim oDisp As Display.Keys.ActiveCalls.DisplayListSP = New Display.Keys.ActiveCalls.DisplayListSP
        MyBase.DoList(p_modelState, oDisp, True)

        ' Reads back the DataSet that DoList just stored; its first table is the list.
        Dim oDs As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim oDt As DataTable = oDs.Tables(0)

        ' UF-259
        Dim sLocalTime As String = oDisp.SchemaRef.Fn(View.CallRecordList.Fields.Call_Time, False)
        Dim sCalledDate As String = oDisp.SchemaRef.Fn(View.CallRecordList.Fields.Call_Date, False)
        Dim sTotalCost As String = oDisp.SchemaRef.Fn(View.CallRecordList.Fields.LocalTotalCost, False)
        ' Each format is applied only when the column is present in the result, since the
        ' collection indexer returns Nothing for a missing name.
        If oDt.Columns.Contains(sLocalTime) Then
            Display.Properties.ColumnDataFormat(oDt.Columns(sLocalTime)) = Properties.DataFormat.DateAndTime
        End If
        If oDt.Columns.Contains(sCalledDate) Then
            Display.Properties.ColumnDataFormat(oDt.Columns(sCalledDate)) = Properties.DataFormat.DateOnly
        End If
        If oDt.Columns.Contains(sTotalCost) Then
            Display.Properties.ColumnDataFormat(oDt.Columns(sTotalCost)) = Properties.DataFormat.Currency
        End If

    End Sub
#End Region

#Region " CallRecordListComponent "
    ''' <summary>
    ''' Builds a display schema for the "CallRecord.InsertUpdate" display, filtered by the inherited
    ''' m_UserPrivs, so the caller can render an insert form from it.
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim oDisplayBuilder As DisplayBuilderHelper = New DisplayBuilderHelper

        Dim oDataSet As DataSet = oDisplayBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, _
                                                                                     "CallRecord.InsertUpdate", _
                                                                                     m_UserPrivs, _
                                                                                     Nothing)
        p_modelState.HashTable("DataSet") = oDataSet
    End Sub
    ''' <summary>
    ''' Runs the filtered query from ReturnDataSet and keeps only its row count under "HowMany"; the
    ''' rows themselves are dropped. Because Add is used, "HowMany" must not already be in the
    ''' table.
    ''' </summary>
    Private Sub Do_List(ByVal modelState As Utilities.ModelState)
        modelState.HashTable.Add("HowMany", ReturnDataSet(modelState).Tables(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' Builds SELECT * on the CallRecord table from three model-state inputs: "FromDate" and
    ''' "ToDate" as strings, and "CallTypeArray" as an ArrayList. All three must be present, since a
    ''' missing date makes Equals throw and a missing list makes Count throw.
    ''' </summary>
    Private Function ReturnDataSet(ByVal modelState As Utilities.ModelState) As DataSet
        Dim sFrom As String = CType(modelState.HashTable("FromDate"), String)
        Dim sTo As String = CType(modelState.HashTable("ToDate"), String)
        Dim arCallType As ArrayList = CType(modelState.HashTable("CallTypeArray"), ArrayList)

        Dim oSchema As Schema.CallRecord = New Schema.CallRecord
        ' The Call_Date and Call_Type names come from the view's field enum, while the table comes
        ' from Schema.CallRecord, so that table must carry columns with those names.
        Dim sFldId As String = View.CallRecordList.Fields.Call_Date.ToString
        Dim sFldCallType As String = View.CallRecordList.Fields.Call_Type.ToString

        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)
        oBuilder.AddRawSQLText("Select * ")
        oBuilder.AddRawSQLText(" FROM " & oSchema.TableName)
        oBuilder.AddRawSQLText(" WHERE ")
        ' Identical dates give a single equality test; otherwise the range is inclusive at both
        ' ends. The dates are bound as strings, so the comparison follows whatever conversion the
        ' database applies to them.
        If sFrom.Equals(sTo) Then
            oBuilder.AddSQLExpression(sFldId, "=", sFrom, DbType.String)
        Else
            oBuilder.AddSQLExpression(sFldId, ">=", sFrom, DbType.String)
            oBuilder.AddRawSQLText(" AND ")
            oBuilder.AddSQLExpression(sFldId, "<=", sTo, DbType.String)
        End If
        ' An empty list adds no call-type filter. With two entries A and B this appends roughly "
        ' AND ( Call_Type = A OR Call_Type = B )", and the parentheses keep the OR alternatives
        ' from escaping the date condition.
        If arCallType.Count > 0 Then
            oBuilder.AddRawSQLText(" AND (")
            For i As Integer = 0 To arCallType.Count - 1
                oBuilder.AddSQLExpression(sFldCallType, "=", arCallType(i).ToString, DbType.String)
                If i < arCallType.Count - 1 Then oBuilder.AddRawSQLText(" OR ")
            Next
            oBuilder.AddRawSQLText(" )")
        End If
        Dim cmd As DbCommand = oBuilder.BuildDbCommand(True)
        Dim oDs As New DataSet
        Return oHelper.DB.ExecuteDataSet(cmd)
    End Function

#End Region

#Region "Call Details"

    ''' <summary>
    ''' Returns the calls for one extension and billing-account GUID whose billing record falls in a
    ''' date range. Here "FromDate" and "ToDate" must be DateTime values, unlike the strings
    ''' ReturnDataSet expects.
    ''' </summary>
    Private Sub Do_CallRecordByNumberAndDate(ByVal modState As Utilities.ModelState)
        Dim fromDate As DateTime = CType(modState.HashTable("FromDate"), DateTime)
        Dim toDate As DateTime = CType(modState.HashTable("ToDate"), DateTime)
        Dim phoneNumber As String = CType(modState.HashTable("PhoneNumber"), String)
        Dim bacGUID As String = CType(modState.HashTable("BACGUID"), String)

        Dim hasOrgCharge As Boolean = False

        Dim schCallRecord As View.CallRecordList = New View.CallRecordList
        Dim schBilledHistory As BilledHistory = New BilledHistory

        ' OrgCharge is added to the select list only when the model state holds a key equal to
        ' that field's Fn value; the value stored under the key is never read.
        If (modState.HashTable.Contains(schCallRecord.Fn(View.CallRecordList.Fields.OrgCharge, False))) Then
            hasOrgCharge = True
        End If

        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)


        oBuilder.AddRawSQLText("Select ")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Extension, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.CostTypeID, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Call_Type, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Country, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.City, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.StateProvinceCode, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.CallBilledDate, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.FunctionalityGUID, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Duration, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Call_Date, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Call_Time, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Call_Time, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.CalculatedCost, False))
        oBuilder.AddCommaToSQLText()
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.LocalTotalCost, False))

        ' The comma is emitted inside the branch so the column list stays well formed whether or
        ' not OrgCharge is appended.
        If hasOrgCharge Then
            oBuilder.AddCommaToSQLText()
            oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.OrgCharge, False))
        End If

        oBuilder.AddRawSQLText(" FROM ")
        ' Links the call view's BilledHistoryGUID to the BilledHistory GUID, so the Billed_Date
        ' filter below tests the billing record rather than the call.
        oBuilder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schCallRecord.ViewName, _
                           schCallRecord.Fn(View.CallRecordList.Fields.BilledHistoryGUID, False), _
                           schBilledHistory.TableName, _
                           schBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, False), _
                           True, _
                           Nothing, _
                           False))


        oBuilder.AddRawSQLText(" WHERE ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.Extension, False), _
                                  "=", _
                                  phoneNumber, _
                                  DbType.String)
        oBuilder.AddRawSQLText(" AND ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.BacGUID, False), _
                                  "=", _
                                  bacGUID, _
                                  DbType.String)
        oBuilder.AddRawSQLText(" AND ")
        ' BETWEEN is inclusive, and both bounds are written as literal text in the current
        ' culture's short date format, so only their date part is used and the database must read
        ' that format.
        oBuilder.AddRawSQLText(schBilledHistory.Fn(Schema.BilledHistory.Fields.Billed_Date, False) & " BETWEEN '" & fromDate.ToShortDateString() & "' AND '" & toDate.ToShortDateString() & "'")
        Dim cmd As DbCommand = oBuilder.BuildDbCommand(True)
        Dim oDs As New DataSet
        oDs = oHelper.DB.ExecuteDataSet(cmd)

        ' Renames the result table to the view name so consumers can find it by that name.
        oDs.Tables(0).TableName = schCallRecord.ViewName
        ' Add is used, so "DataSet" must not already be present.
        modState.HashTable.Add("DataSet", oDs)
    End Sub
#End Region


#Region " DoListCount "
    ''' <summary>
    ''' Produces the total for a paged list under "HowMany" and pairs with Do_ListRange, which pages
    ''' the same rows. With "IsParent" false it counts every view row matching "WhereClause". With
    ''' it true it counts distinct values of "DistinctFldName", or all rows when that value is
    ''' "GENERAL".
    ''' </summary>
    Private Sub Do_CountAll(ByVal p_modelState As Utilities.ModelState)
        Dim schRec As View.CallRecordList = New View.CallRecordList

        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)
        Dim cmd As DbCommand
        Dim calDateField As String = View.CallRecordList.Fields.Call_Date.ToString
        Dim bHasDistinct As Boolean = False
        Dim sDistinct As String
        Dim bIsparent As Boolean = CType(p_modelState.HashTable("IsParent"), boolean)
        ' "WhereClause" is appended verbatim after the view name, so it must be empty or a
        ' complete WHERE clause over the view's columns.
        Dim sWhereClause As String = CType(p_modelState.HashTable("WhereClause"), string)
        Dim sDistinctFldName As String = CType(p_modelState.HashTable("DistinctFldName"), string)

        Dim nNullCount As Integer = 0
        Dim oDs As DataSet
        Dim oOtherDs As DataSet


        If bIsParent Then

            Select Case sDistinctFldName
                Case "GENERAL"
                    sDistinct = "*"
                ' The Call_Date field is counted by day: CONVERT style 101 renders mm/dd/yyyy, so
                ' several calls on the same day count once.
                Case calDateField
                    sDistinct = "DISTINCT(convert(varchar(10), " & calDateField & ", 101))"
                    bHasDistinct = True
                Case Else
                    sDistinct = "DISTINCT(" & sDistinctFldName & ")"
                    bHasDistinct = True
            End Select

            oBuilder.AddRawSQLText(" SELECT COUNT(" & sDistinct & ") as [TotalCount] FROM " & schRec.ViewName & " " & sWhereClause)

        Else

            oBuilder.AddRawSQLText(" SELECT COUNT(*) as [TotalCount] FROM " & schRec.ViewName & " " & sWhereClause)

        End If

        '<WORKAROUND> UF-673</WORKAROUND>
        'Determining the count with distinct will fail if the first
        'distinct field contains one or more nulls. The Total Records
        'will be off by 1.
        'Adding another query to determine if a null record exist.
        'See workaround below.

        cmd = oBuilder.BuildDbCommand(True)
        oDs = New DataSet()
        oDs = oHelper.DB.ExecuteDataSet(cmd)


        ' COUNT(DISTINCT x) skips NULL, while the grouped list in Do_ListRange shows NULL as its
        ' own group. This second query looks for any NULL in the distinct field and adds exactly
        ' one. Example: values A, A, B, NULL give a distinct count of 2 and a NULLCount of 1, so
        ' "HowMany" is 3.
        If bHasDistinct Then
            oBuilder.Reset()
            ' For the Call_Date case the NULL test uses the raw field, which is equivalent because
            ' converting a NULL date also yields NULL.
            oBuilder.AddRawSQLText(" SELECT COUNT(*) as [NULLCount] FROM (SELECT * FROM " & schRec.ViewName & " " & sWhereClause & ") AS NULLCHK WHERE " & sDistinctFldName & " is NULL ")
            cmd = oBuilder.BuildDbCommand(True)

            oOtherDs = New DataSet
            oOtherDs = oHelper.DB.ExecuteDataSet(cmd)

            If CType(oOtherDs.Tables(0).Rows(0).Item("NULLCount"), Integer) > 0 Then
                nNullCount = 1
            End If
        End If

        ' The column is read as "ToTalCount" though aliased [TotalCount]; DataColumnCollection
        ' lookup falls back to a case-insensitive match, so it resolves.
        p_modelState.HashTable.Add("HowMany",
                                   CType(oDs.Tables(0).Rows(0).Item("ToTalCount"), Integer) + nNullCount)

    End Sub
#End Region

#Region " DoListRange "
    Private Sub Do_ListRange1(ByVal p_modelState As Utilities.ModelState)
        Dim schRec As View.CallRecordList = New View.CallRecordList

        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)
        Dim cmd As DbCommand
        Dim nFromRange As Integer = CType(p_modelState.HashTable("FromRange"), Integer)
        Dim nToRange As Integer = CType(p_modelState.HashTable("ToRange"), Integer)
        Dim sWhereClause As String = CType(p_modelState.HashTable("WhereClause"), string)

        oBuilder.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY [GUID]) )as RowNumber,* ")
        oBuilder.AddRawSQLText(" FROM " & schRec.ViewName & " ) ")

        oBuilder.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " &
                                  nFromRange &
                                  " AND " &
                                  nToRange)

        cmd = oBuilder.BuildDbCommand(True)

        Dim oDs As New DataSet()
        oDs = oHelper.DB.ExecuteDataSet(cmd)
        p_modelState.HashTable("DataSet") = oDs


    End Sub

    ''' <summary>
    ''' Returns rows FromRange through ToRange of the set Do_CountAll counts, numbered by ROW_NUMBER
    ''' in a CTE named XXX and taken with an inclusive BETWEEN. Example: FromRange 21 and ToRange 40
    ''' return the second page of 20. Both bounds are integers, so concatenating them yields plain
    ''' numbers.
    ''' </summary>
    Private Sub Do_ListRange(ByVal p_modelState As Utilities.ModelState)
        Dim schRec As View.CallRecordList = New View.CallRecordList

        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)
        Dim cmd As DbCommand
        Dim calDateField As String = View.CallRecordList.Fields.Call_Date.ToString
        Dim nFromRange As Integer = CType(p_modelState.HashTable("FromRange"), Integer)
        Dim nToRange As Integer = CType(p_modelState.HashTable("ToRange"), Integer)
        Dim bIsparent As Boolean = CType(p_modelState.HashTable("IsParent"), boolean)
        Dim sWhereClause As String = CType(p_modelState.HashTable("WhereClause"), string)
        Dim sDistinctFldName As String = CType(p_modelState.HashTable("DistinctFldName"), string)
        Dim sOrder As String
        Dim sFrom As String

        ' In parent mode each row is a group rather than a call. The derived table XYZ gives one
        ' row per distinct value with its call count in Records, and the numbering order is chosen
        ' to match the grouped value.
        If bIsparent Then

            Select Case sDistinctFldName
                Case "GENERAL"
                    ' "GENERAL" means no grouping: the parent list pages individual calls in GUID
                    ' order, filtered like the non-parent branch.
                    sOrder = "[GUID]"
                    sFrom = schRec.ViewName & " " & sWhereClause
                Case calDateField
                    ' Dates grouped as mm/dd/yyyy text would sort month first as strings, so the
                    ' numbering converts [Called Date] back to datetime to order the days
                    ' chronologically.
                    sOrder = "CONVERT(datetime, [Called Date], 101)"
                    sFrom = "(Select DISTINCT(CONVERT(VARCHAR(10), " & calDateField & ", 101)) AS [Called Date], COUNT(*) AS Records FROM " & schRec.ViewName & " " & sWhereClause & " GROUP BY CONVERT(VARCHAR(10), " & calDateField & ", 101)) AS XYZ"
                Case Else
                    sOrder = sDistinctFldName
                    ' GROUP BY gives one row per value of the field, including a single row for
                    ' NULL, which is why Do_CountAll adds one when NULLs exist.
                    sFrom = "(Select DISTINCT(" & sDistinctFldName & "), COUNT(*) AS Records from " & schRec.ViewName & " " & sWhereClause & " GROUP BY " & sDistinctFldName & ") AS XYZ"
            End Select
            oBuilder.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY " & sOrder & ") )as RowNumber,* ")
            oBuilder.AddRawSQLText(" FROM " & sFrom & " ) ")
            oBuilder.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " &
                                  nFromRange &
                                  " AND " &
                                  nToRange)
        Else
            ' Non-parent lists number individual calls by [GUID], a fixed order, so consecutive
            ' ranges follow the same sequence.
            oBuilder.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY [GUID]) )as RowNumber,* ")
            oBuilder.AddRawSQLText(" FROM " & schRec.ViewName & " " & sWhereClause & ") ")
            oBuilder.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " &
                                  nFromRange &
                                  " AND " &
                                  nToRange)
        End If

        cmd = oBuilder.BuildDbCommand(True)

        Dim oDs As New DataSet()
        oDs = oHelper.DB.ExecuteDataSet(cmd)
        ' Indexer assignment replaces any earlier "DataSet", unlike the handlers that use Add.
        p_modelState.HashTable("DataSet") = oDs


    End Sub
#End Region

#Region " DoGetCallChargesDetail "

    ' UF-653 Manager Portal

    Private Sub Do_GetCallChargesDetail(ByVal modelState As Unique.Utilities.ModelState) ' Get Detail for selected Month
        ' Lists one billing period's calls for the portal. A single AND group tests
        ' PUKBillingPeriodGUID against "BillingPeriodGUID", and the inherited DoList runs it
        ' through the "PortalCalls.List" display with a CalledDate order passed through
        ' DoList_OrderByClause.
        Dim SchCallRecord = New View.PortalCallDetail
        ' The stored value is turned into text and parsed, so it may be a Guid or a string in GUID
        ' format; anything else makes the Guid constructor throw FormatException.
        Dim billingPeriodGUID As Guid = New Guid(modelState.HashTable("BillingPeriodGUID").ToString())
        Dim schSearchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])

        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(SchCallRecord.Fn(View.PortalCallDetail.Fields.PUKBillingPeriodGUID, False), "=", billingPeriodGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        DoList(modelState, schSearchGroup, "PortalCalls.List", DoList_OrderByClause(modelState, " ORDER BY " & SchCallRecord.Fn(View.PortalCallDetail.Fields.CalledDate, False)), Nothing)
    End Sub

    ''' <summary>
    ''' Shared by the manager-portal handlers: picks the display and runs DoList with the caller's
    ''' search group and a CalledDate order. Only Do_GetCallChargesDetailForShowAll passes True,
    ''' selecting the "WithAccount" display.
    ''' </summary>
    Private Sub GetCallChargeDetails(ByVal schCall As View.PortalCallDetailForManager, ByVal p_modelState As Unique.Utilities.ModelState, ByVal searchGroup As Unique.Utilities.Search.Group, Optional ByVal includeBACGuidFieldInSelect As Boolean = False)
        Dim dispAction As String = ""

        If includeBACGuidFieldInSelect = True Then
            dispAction = "PortalManagerCalls.List.WithAccount"
        Else
            dispAction = "PortalManagerCalls.List"
        End If


        DoList(p_modelState, searchGroup, dispAction, DoList_OrderByClause(p_modelState, " ORDER BY " & schCall.Fn(View.PortalCallDetailForManager.Fields.CalledDate, False)), Nothing)
    End Sub

    ' UF-653 Manager Portal
    Private Sub Do_GetCallChargesDetailForSMALLAcc(ByVal modelState As Unique.Utilities.ModelState) ' Get Detail for selected Month
        ' The "SubscriberGUID" key is matched against the BillingAccountGUID field.
        Dim subscriberGUID As Guid = New Guid(modelState.HashTable("SubscriberGUID").ToString())
        ' Dates are round-tripped through text and parsed with the current culture, so they may
        ' arrive as DateTime values or as strings in that culture's format.
        Dim fromDate As DateTime = Convert.ToDateTime(modelState.HashTable("FromDate").ToString())
        Dim toDate As DateTime = Convert.ToDateTime(modelState.HashTable("ToDate").ToString())
        Dim schCall = New View.PortalCallDetailForManager
        Dim schSearchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])

        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.BillingAccountGUID, False), "=", subscriberGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        ' Bill_From_Date and Bill_To_Date are matched with equality, not as a range, so the
        ' supplied dates must equal a billing period's own bounds.
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_From_Date, False), "=", fromDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_To_Date, False), "=", toDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        GetCallChargeDetails(schCall, modelState, schSearchGroup, False)

    End Sub

    ''' <summary>
    ''' Uses the same filter shape as Do_GetCallChargesDetailForSMALLAcc, keyed by "BACGUID", but
    ''' requests the display that includes the account column.
    ''' </summary>
    Private Sub Do_GetCallChargesDetailForShowAll(ByVal modelState As Unique.Utilities.ModelState) ' Get Detail for selected Month
        Dim bacGUID As Guid = New Guid(modelState.HashTable("BACGUID").ToString())
        Dim fromDate As DateTime = Convert.ToDateTime(modelState.HashTable("FromDate").ToString())
        Dim toDate As DateTime = Convert.ToDateTime(modelState.HashTable("ToDate").ToString())
        ' UF-685
        Dim schCall = New View.PortalCallDetailForManager
        Dim schSearchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])

        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.BillingAccountGUID, False), "=", bacGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_From_Date, False), "=", fromDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_To_Date, False), "=", toDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        GetCallChargeDetails(schCall, modelState, schSearchGroup, True)

    End Sub


    ''' <summary>
    ''' Searches free text within one billing period. The text is wrapped as %text% and tested with
    ''' LIKE against seven columns, and any single match suffices. Example: "Bos" becomes "%Bos%"
    ''' and matches a City of Boston. An empty text gives "%%", which matches any non-null value, so
    ''' the period's rows return.
    ''' </summary>
    Private Sub Do_SearchCallCharges(modelState As Utilities.ModelState)
        ' "SearchText" must be present, since ToString on a missing entry throws.
        Dim txtToBeSearch As String = CType(modelState.HashTable("SearchText").ToString(), String)
        Dim schCallRecord As View.CallRecordList = New View.CallRecordList
        Dim oHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim oBuilder As New DAOHelper.DAOCommandBuilder(oHelper)
        Dim ocmd As DbCommand
        Dim oDs As DataSet = New DataSet
        Dim billingPeriodGUID As Guid = New Guid(modelState.HashTable("BillingPeriodGUID").ToString())
        Dim sLikeText As String = "%" + txtToBeSearch + "%"

        oBuilder.AddRawSQLText("SELECT ")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.BilledHistoryGUID, False) + " AS BilledHistoryGUID ")
        oBuilder.AddCommaToSQLText()
        ' Style 7 renders the call date as "Mon dd, yy" text in CalledDate.
        oBuilder.AddRawSQLText("CONVERT(VARCHAR(25),")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Call_Date, False) + ",7) As CalledDate,")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.City, False) + ",")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.StateProvinceCode, False) + ",")
        ' Style 120 writes yyyy-mm-dd hh:mi:ss; characters 12 to 16 of that text are hh:mi, so
        ' CalledTime holds hours and minutes only.
        oBuilder.AddRawSQLText("SUBSTRING(CONVERT(CHAR(19)," + schCallRecord.Fn(View.CallRecordList.Fields.Call_Date, False) + ",120),12,5) AS CalledTime,")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.Extension, False) + " AS Number,")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.CostTypeID, False) + ",")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.OrgCharge, False) + ",")
        oBuilder.AddRawSQLText(schCallRecord.Fn(View.CallRecordList.Fields.LocalTotalCost, False) & " AS TotalCost ")
        oBuilder.AddRawSQLText(" FROM " & schCallRecord.ViewName)
        oBuilder.AddRawSQLText(" WHERE ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.BilledHistoryGUID, False),
                                  " = ",
                                  schCallRecord.Fn(View.CallRecordList.Fields.BilledHistoryGUID, False),
                                  billingPeriodGUID,
                                  DbType.Guid,
                                  True)
        ' The OR alternatives are parenthesised so the billing-period test applies to every match.
        oBuilder.AddRawSQLText(" AND (")
        ' Date and cost columns are also compared with LIKE, so they are converted to text first
        ' and the search matches against that rendering.
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.Call_Date, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.City, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.StateProvinceCode, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.Extension, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.CostTypeID, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.OrgCharge, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(" OR ")
        oBuilder.AddSQLExpression(schCallRecord.Fn(View.CallRecordList.Fields.LocalTotalCost, False), " LIKE ", sLikeText, DbType.String)
        oBuilder.AddRawSQLText(")")

        ocmd = oBuilder.BuildDbCommand(True)


        oDs = oHelper.DB.ExecuteDataSet(ocmd)

        modelState.HashTable.Add("DataSet", oDs)
    End Sub

    ''' <summary>
    ''' Filters the manager view by account and exact bill dates, like the ShowAll handler, but uses
    ''' the display without the account column. The search text is not added to the SQL here; when
    ''' it is non-empty it is stored under "SearchController_SearchText" before the list runs.
    ''' </summary>
    Private Sub Do_SearchCallChargesForAllAcc(modelState As Utilities.ModelState)
        Dim bacGUID As Guid = New Guid(modelState.HashTable("BACGUID").ToString())
        Dim fromDate As DateTime = Convert.ToDateTime(modelState.HashTable("FromDate").ToString())
        Dim toDate As DateTime = Convert.ToDateTime(modelState.HashTable("ToDate").ToString())
        Dim txtToBeSearch As String = modelState.HashTable("SearchText").ToString()
        Dim schCall = New View.PortalCallDetailForManager
        Dim schSearchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])

        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.BillingAccountGUID, False), "=", bacGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_From_Date, False), "=", fromDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        schSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(schCall.Fn(View.PortalCallDetailForManager.Fields.Bill_To_Date, False), "=", toDate, DbType.DateTime, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        If txtToBeSearch <> String.Empty Then
            modelState.HashTable("SearchController_SearchText") = txtToBeSearch
        End If

        GetCallChargeDetails(schCall, modelState, schSearchGroup, False)
    End Sub
#End Region

#Region " CallRecordListComponent "


    ''' <summary>
    ''' Works like Do_InsertBegin, but builds the privilege-filtered schema for the
    ''' "ActiveCalls.List.SP" display.
    ''' </summary>
    Private Sub Do_CallRecordListInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim oDisplayBuilder As DisplayBuilderHelper = New DisplayBuilderHelper
        Dim oDataSet As DataSet = oDisplayBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, _
                                                                                     "ActiveCalls.List.SP", _
                                                                                     m_UserPrivs, _
                                                                                     Nothing)
        p_modelState.HashTable("DataSet") = oDataSet

    End Sub

#End Region

#Region " DoListBillSummaryList "

    ''' <summary>
    ''' Produces a grouped bill summary with one row per BacGUID, BilledAt, Caller_Name and
    ''' FunctionalityGUID. Each row carries Quantity (the call count) and Charge (the sum of
    ''' LocalTotalCost). Rows are filtered by the search group in "SearchController_SearchGroup" and
    ''' can be paged, with a total row count for the pager.
    ''' </summary>
    Private Sub Do_CallRecordBillSummary(ByVal p_modelState As Utilities.ModelState)
        Dim schSearchGroup As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        Dim oSchema As View.CallRecordList = New View.CallRecordList
        Dim sOrder As String = String.Empty
        Dim sOrderWithAggregateFunctions As String = String.Empty
        ' A caller's order clause is used as given, so it must include the ORDER BY keywords. It
        ' serves both as the window ordering and as the final ordering.
        If (p_modelState.HashTable.ContainsKey("OrderByClause")) Then
            sOrder = Convert.ToString(p_modelState.HashTable("OrderByClause"))
            sOrderWithAggregateFunctions = sOrder
        End If

        ' The default orders by BilledAt, then FunctionalityGUID.
        If String.IsNullOrEmpty(sOrder) Then
            sOrder = String.Format(" order by {0}, {1} ", _
                                   oSchema.Fn(View.CallRecordList.Fields.BilledAt, False), _
                                   oSchema.Fn(View.CallRecordList.Fields.FunctionalityGUID, False))
            sOrderWithAggregateFunctions = sOrder
        End If

        ' ROW_NUMBER's ORDER BY cannot see the Quantity and Charge aliases defined in the same
        ' SELECT. The window copy therefore has them replaced by their aggregates, while sOrder
        ' keeps the aliases for the outer select, where they are columns of rows. Example: " order
        ' by Charge desc" becomes an order by the sum of LocalTotalCost inside the window. Replace
        ' acts on every occurrence of the word.
        If sOrder.Contains("Charge") Then
            sOrderWithAggregateFunctions = sOrderWithAggregateFunctions.Replace("Charge", _
                                                                                String.Format("sum({0})", _
                                                                                oSchema.Fn(View.CallRecordList.Fields.LocalTotalCost, False)))
        End If

        If sOrder.Contains("Quantity") Then
            sOrderWithAggregateFunctions = sOrderWithAggregateFunctions.Replace("Quantity", "count(*)")
        End If


        Using oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim oDAOCommand As DAOHelper.DAOCommandBuilder
            oDAOCommand = New DAOHelper.DAOCommandBuilder(oDAOHelper)
            ' The window ordering goes last in the format ({6}) so it can follow the select list.
            ' The CTE is left open for the WHERE and GROUP BY added next.
            Dim sRecordsClause As String = String.Format("with rows as " & _
                                        "(select row_number() over ({6}) as rownumber, " & _
                                        "{0}, {1}, {2}, {3}, count(*) as Quantity, " & _
                                        "sum({4}) as Charge from {5}", _
                                    oSchema.Fn(View.CallRecordList.Fields.BacGUID, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.BilledAt, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.Caller_Name, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.FunctionalityGUID, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.LocalTotalCost, False), _
                                    oSchema.ViewName, _
                                    sOrderWithAggregateFunctions)
            oDAOCommand.AddRawSQLText(sRecordsClause)
            ' The search-group WHERE sits between FROM and GROUP BY, so it filters calls before
            ' they are grouped.
            oDAOCommand.AddWhereClauseFromSearchGroup(schSearchGroup, True)

            Dim sRecordsGroup As String = String.Format(" group by {0}, {1}, {2}, {3}", _
                                    oSchema.Fn(View.CallRecordList.Fields.BacGUID, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.BilledAt, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.Caller_Name, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.FunctionalityGUID, False))
            oDAOCommand.AddRawSQLText(sRecordsGroup)
            oDAOCommand.AddRawSQLText(")")

            Dim sSelectFinal As String = String.Format(" select {0}, {1}, {2}, {3}, Quantity, Charge from rows", _
                                    oSchema.Fn(View.CallRecordList.Fields.BacGUID, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.BilledAt, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.Caller_Name, False), _
                                    oSchema.Fn(View.CallRecordList.Fields.FunctionalityGUID, False))
            oDAOCommand.AddRawSQLText(sSelectFinal)

            ' Paging applies only when a start record is given, and the start is zero-based.
            ' Example: a start of 20 with a block size of 10 selects rownumber 21 to 30.
            ' "LoadOnDemand_BlockSizeOverwrite" must accompany it, since CInt of a missing value
            ' yields 0 and the range would end before it begins.
            If p_modelState.HashTable.ContainsKey("LoadOnDemand_StartRecordNumber") Then
                oDAOCommand.AddRawSQLText(String.Format(" where rownumber between {0} and {1}", _
                                                        CInt(p_modelState.HashTable("LoadOnDemand_StartRecordNumber")) + 1, _
                                                        CInt(p_modelState.HashTable("LoadOnDemand_StartRecordNumber")) + CInt(p_modelState.HashTable("LoadOnDemand_BlockSizeOverwrite"))))
            End If

            ' The order is applied after the row filter, so a page comes back in the same order
            ' used to number it.
            oDAOCommand.AddRawSQLText(" " & sOrder)

            Dim oDt As DataTable
            Using oDBCommand As DbCommand = oDAOCommand.BuildDbCommand(True)
                oDt = oDAOHelper.FillDataTable(oDBCommand, oSchema.ViewName, False, False)
            End Using

            ' BacGUID and Caller_Name stay in the table because they are grouping keys, but they
            ' are hidden from display; Charge is formatted as currency.
            Display.Properties.ColumnVisible(oDt.Columns(oSchema.Fn(View.CallRecordList.Fields.BacGUID, False)), True) = False
            Display.Properties.ColumnVisible(oDt.Columns(oSchema.Fn(View.CallRecordList.Fields.Caller_Name, False)), True) = False
            Display.Properties.ColumnDataFormat(oDt.Columns("Charge")) = Properties.DataFormat.Currency

            Dim oDS As DataSet = New DataSet
            oDS.Tables.Add(oDt)
            p_modelState.HashTable.Add("DataSet", oDS)

            ' A second query rebuilds the same CTE with the same filter and grouping and counts
            ' its rows. The result is the number of summary rows across all pages, not the number
            ' of calls.
            If p_modelState.HashTable.ContainsKey("LoadOnDemand_StartRecordNumber") Then

                oDAOCommand = New DAOHelper.DAOCommandBuilder(oDAOHelper)

                oDAOCommand.AddRawSQLText(sRecordsClause)
                oDAOCommand.AddWhereClauseFromSearchGroup(schSearchGroup, True)
                oDAOCommand.AddRawSQLText(sRecordsGroup)
                oDAOCommand.AddRawSQLText(")")

                sSelectFinal = " select count(*) from rows"
                oDAOCommand.AddRawSQLText(sSelectFinal)

                Using oDBCommand As DbCommand = oDAOCommand.BuildDbCommand(True)
                    ' Indexer assignment overwrites any count left by an earlier request.
                    p_modelState.HashTable("LoadOnDemand_RecordCount") = oDAOHelper.DB.ExecuteScalar(oDBCommand)
                End Using
            End If
        End Using
    End Sub

#End Region

    Public Delegate Sub DoAsyncImport()

End Class
