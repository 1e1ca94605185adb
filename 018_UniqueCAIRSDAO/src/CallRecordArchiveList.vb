' Serves archived call records for a report tab through four action keys. INSERT.BEGIN builds an
' empty display dataset filtered by the caller's privileges. LIST runs a date and call-type query
' and returns only its row count. LIST.Range and LIST.CountAll both read IsParent, WhereClause and
' DistinctFldName from the model state and build matching queries over the same view. The callers
' must pass them the same values, so the page ranges line up with the total count. WhereClause is
' appended after the view name as raw text, so it must be empty or start with its own WHERE
' keyword.
Option Strict On
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.CallRecordArchive
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Expression
Imports Unique.Utilities.Search
Imports Unique.Utilities.Search.SortHelper.SortClauseList
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports System.Data.Common

Public Class CallRecordArchiveList
    Implements IDAOHandler

    ' *************************************************************************************
    ' Class level member variables
    ' *************************************************************************************
    Private m_CallRecordArchivePrivs As Privileges
    Private m_ModelState As ModelState
    Private m_BeginTime As Date
    Private m_EndTime As Date

    ' *************************************************************************************
    ' Sub:      ProcessRequest
    ' Purpose:  Integrate to the DAO Framework
    ' *************************************************************************************
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        ' The privileges are kept for Do_InsertBegin, which filters the display schema by them.
        m_CallRecordArchivePrivs = p_privileges

        Select Case p_modelState.ActionKey
            Case "CallRecordArchiveList.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)

            Case "CallRecordArchiveList.LIST"
                Do_List(p_modelState)

            Case "CallRecordArchiveList.LIST.Range"
                Do_ListRange(p_modelState)

            Case "CallRecordArchiveList.LIST.CountAll"
                Do_CountAll(p_modelState)
        End Select
    End Sub

    ' *************************************************************************************
    ' Sub:      Do_InsertBegin
    ' Purpose:  Responds to Record Browser New Button
    '           Builds dataset to display the record detail
    ' Arguments: 
    '           ModelState p_modelState 
    ' *************************************************************************************
    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        Dim displayBuilderHelper As New DisplayBuilderHelper

        ' The display schema for the record detail is built from the user's privileges, so the
        ' dataset has only the fields that user may see.
        Dim outDs As DataSet = displayBuilderHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, "CallRecordArchive.InsertUpdate", m_CallRecordArchivePrivs, Nothing)
        p_modelState.HashTable("DataSet") = outDs
    End Sub

    ' *************************************************************************************
    ' Purpose:  Populates Call Record List for Report Tab
    ' Arguments: 
    '           ByVal modelState As ModelState
    ' *************************************************************************************
    Private Sub Do_List(ByVal modelState As ModelState)
        Dim returnDs As DataSet = ReturnDataSet(modelState)
        ' Only the number of rows goes into the model state, under HowMany. Add throws if that key
        ' is already present.
        modelState.HashTable.Add("HowMany", returnDs.Tables(0).Rows.Count)
    End Sub

    ' *************************************************************************************
    ' Purpose:  Returns data for Call Record List for Report Tab
    ' Arguments: 
    '           ByVal modelState As ModelState
    ' *************************************************************************************
    Private Function ReturnDataSet(ByVal modelState As ModelState) As DataSet
        Dim fromDate As String = CStr(modelState.HashTable("FromDate"))
        Dim toDate As String = CStr(modelState.HashTable("ToDate"))
        ' The caller must supply CallTypeArray, even if it is empty; its Count is read without a
        ' null check.
        Dim callTypeArray As ArrayList = CType(modelState.HashTable("CallTypeArray"), ArrayList)
        Dim schemaCallRecord As New Schema.CallRecordArchive

        'Retrieving the variable names of the Columns that we are going to sort, join and whare on
        Dim fieldStartDateTime As String = View.CallRecordArchiveList.Fields.Call_Date.ToString
        Dim fieldCallType As String = View.CallRecordArchiveList.Fields.Call_Type.ToString
        Dim DAO As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim SB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)
        SB.AddRawSQLText("Select * ")
        SB.AddRawSQLText(" FROM " & schemaCallRecord.TableName)
        SB.AddRawSQLText(" WHERE ")
        ' Identical dates give an equality test; otherwise BETWEEN includes both end values. In
        ' each literal, single quotes are doubled so the value stays inside its SQL string.
        If fromDate.Equals(toDate) = True Then
            SB.AddRawSQLText(fieldStartDateTime & " = '" & Replace(fromDate, "'", "''") & "' ")
        Else
            SB.AddRawSQLText(fieldStartDateTime & " BETWEEN '" & Replace(fromDate, "'", "''") & "' AND '" & Replace(toDate, "'", "''") & "' ")
        End If

        ' Call types are joined with OR inside one set of brackets, so they combine with the date
        ' test as a single AND term. For example, types A and B give AND ( Call_Type= 'A'  OR
        ' Call_Type= 'B' ).
        If callTypeArray.Count > 0 Then
            SB.AddRawSQLText(" AND (")
            Dim index As Integer
            For index = 0 To callTypeArray.Count - 1
                SB.AddRawSQLText(fieldCallType & "= '" & Replace(callTypeArray.Item(index).ToString, "'", "''") & "' ")
                If index < callTypeArray.Count - 1 Then
                    SB.AddRawSQLText(" OR ")
                End If
            Next
            SB.AddRawSQLText(" )")
        End If

        Dim cmdSQL As DbCommand = SB.BuildDbCommand(True)
        Dim retDs As New DataSet

        Return DAO.DB.ExecuteDataSet(cmdSQL)

    End Function

    ' *************************************************************************************
    ' Purpose:  Pagination:
    '           Populates Call Record List for Report Tab
    ' Arguments: 
    '           ByVal modelState As ModelState
    ' *************************************************************************************
    Private Sub Do_ListRange(ByVal p_modelState As ModelState)
        Dim schemaCallRecord As New View.CallRecordArchiveList
        Dim DAOCMD As DAOHelper.DAOCommandBuilder
        Dim cmdSQL As System.Data.Common.DbCommand

        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        DAOCMD = New DAOHelper.DAOCommandBuilder(DAO)

        ' Row numbers start at 1 and BETWEEN includes both ends, so FromRange 21 and ToRange 40
        ' return the 20 rows numbered 21 to 40.
        Dim fromRange As Integer = CInt(p_modelState.HashTable("FromRange"))
        Dim toRange As Integer = CInt(p_modelState.HashTable("ToRange"))
        Dim isParent As Boolean = CBool(p_modelState.HashTable("IsParent"))
        Dim whereClause As String = CStr(p_modelState.HashTable("WhereClause"))
        Dim distinctFldName As String = CStr(p_modelState.HashTable("DistinctFldName"))

        Dim fieldStartDateTime As String = View.CallRecordArchiveList.Fields.Call_Date.ToString

        Dim strTypedName As String
        Dim strPartialSelect As String

        Dim retDs As DataSet

        If isParent Then
            Select Case distinctFldName
                ' GENERAL pages through the filtered view's own rows in GUID order, the same as
                ' the non-parent branch.
                Case "GENERAL"
                    strTypedName = "[GUID]"
                    strPartialSelect = schemaCallRecord.ViewName & " " & whereClause

                Case fieldStartDateTime
                    ' Dates are grouped as mm/dd/yyyy text (style 101) to drop the time part. The
                    ' text is converted back to datetime for ordering, so rows sort by date rather
                    ' than alphabetically.
                    strTypedName = "CONVERT(datetime, [Called Date], 101)"
                    strPartialSelect = "(Select DISTINCT(CONVERT(VARCHAR(10), " & fieldStartDateTime & ", 101)) AS [Called Date], " & _
                                        "COUNT(*) AS Records FROM " & _
                                       schemaCallRecord.ViewName & " " & whereClause & " GROUP BY CONVERT(VARCHAR(10), " & fieldStartDateTime & ", 101)) AS XYZ"


                Case Else
                    ' Any other field name is grouped on directly, giving one row per value with
                    ' its record count.
                    strTypedName = distinctFldName
                    strPartialSelect = "(Select DISTINCT(" & distinctFldName & "), COUNT(*) AS Records" & " from " & _
                                       schemaCallRecord.ViewName & " " & whereClause & " GROUP BY " & distinctFldName & ") AS XYZ"

            End Select

            ' ROW_NUMBER gives the grouped or plain rows a stable sequence, and the outer select
            ' keeps only the requested window. The derived tables carry the alias XYZ because SQL
            ' Server requires one.
            DAOCMD.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY " & strTypedName & ") )as RowNumber,* ")
            DAOCMD.AddRawSQLText(" FROM " & strPartialSelect & " ) ")
            DAOCMD.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & fromRange & " AND " & toRange)
        Else
            ' Without a parent grouping, the filtered view rows are numbered in GUID order.
            DAOCMD.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY [GUID]) )as RowNumber,* ")
            DAOCMD.AddRawSQLText(" FROM " & schemaCallRecord.ViewName & " " & whereClause & ") ")
            DAOCMD.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & fromRange & " AND " & toRange)
        End If
        cmdSQL = DAOCMD.BuildDbCommand(True)
        retDs = New DataSet()
        retDs = DAO.DB.ExecuteDataSet(cmdSQL)
        p_modelState.HashTable("DataSet") = retDs
    End Sub

    Private Sub Do_CountAll(ByVal p_modelState As ModelState)
        Dim schemaCallRecord As New View.CallRecordArchiveList
        Dim cmdSQL As System.Data.Common.DbCommand
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DAOCMD As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)

        Dim strTotalCount As String = View.CallRecordArchiveList.Fields.TotalCount.ToString
        Dim fieldStartDateTime As String = View.CallRecordArchiveList.Fields.Call_Date.ToString

        Dim isParent As Boolean = CBool(p_modelState.HashTable("IsParent"))
        Dim whereClause As String = CStr(p_modelState.HashTable("WhereClause"))
        Dim distinctFldName As String = CStr(p_modelState.HashTable("DistinctFldName"))

        Dim strTypedName As String

        Dim retDs As DataSet
        Dim hasNulls As Boolean = False
        Dim nullCount As Integer = 0

        ' Each count matches the row set that Do_ListRange pages through for the same
        ' DistinctFldName: all rows for GENERAL, and distinct values otherwise.
        If isParent Then
            Select Case distinctFldName
                Case "GENERAL"
                    strTypedName = "*"

                Case fieldStartDateTime
                    strTypedName = "DISTINCT(convert(varchar(10), " & fieldStartDateTime & ", 101))"
                    hasNulls = True

                Case Else
                    strTypedName = "DISTINCT(" & distinctFldName & ")"
                    hasNulls = True
            End Select
            DAOCMD.AddRawSQLText(" SELECT COUNT(" & strTypedName & ") as [TotalCount] FROM " & schemaCallRecord.ViewName & " " & whereClause)
        Else
            DAOCMD.AddRawSQLText(" SELECT COUNT(*) as [TotalCount] FROM " & schemaCallRecord.ViewName & " " & whereClause)
        End If

        cmdSQL = DAOCMD.BuildDbCommand(True)
        retDs = New DataSet()
        retDs = DAO.DB.ExecuteDataSet(cmdSQL)

        ' COUNT(DISTINCT) leaves out NULL, but GROUP BY in Do_ListRange gives NULL its own row.
        ' This second query checks for NULLs so the total can include that row. For example,
        ' values A, B and NULL give a distinct count of 2, and 1 more makes 3, which matches the
        ' three grouped rows.
        If hasNulls Then
            DAOCMD.Reset()
            DAOCMD.AddRawSQLText(" SELECT COUNT(*) as [NULLCount] FROM (SELECT * FROM " & schemaCallRecord.ViewName & " " & whereClause & ") AS NullRows WHERE " & distinctFldName & " is NULL ")
            cmdSQL = DAOCMD.BuildDbCommand(True)
            Dim rDs As New DataSet()
            rDs = DAO.DB.ExecuteDataSet(cmdSQL)
            If CInt(rDs.Tables(0).Rows(0).Item("NULLCount")) > 0 Then
                ' However many rows are NULL, they form a single group, so they add exactly one.
                nullCount = 1
            End If
        End If

        ' The total is stored under HowMany with Add, which throws if the key already exists.
        p_modelState.HashTable.Add("HowMany", CInt(retDs.Tables(0).Rows(0).Item("ToTalCount")) + nullCount)
    End Sub

    Public Delegate Sub DoAsyncImport()
End Class
