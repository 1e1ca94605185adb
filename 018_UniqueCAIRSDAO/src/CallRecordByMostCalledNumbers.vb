' Ranks extensions by how many calls they made for one TCO, optionally within a billing date range
' and limited to the top N rows or top N percent. The SQL is assembled as raw text through a
' DAOCommandBuilder and then executed. Underscores are stripped from the result's column names and
' GUID-type columns are hidden. The dataset is then added to the hashtable under "DataSet".
Imports Unique.CAIRS.Common

Public Class CallRecordByMostCalledNumbers
  Inherits DAOBase
  
  ''' <summary>
  ''' This alias is used both in the SELECT and in the ORDER BY, so the two must stay the same.
  ''' </summary>
  Private Const TOTAL_CALLS As String = "Total_Calls"

#Region "Constructor"

  Public Sub New()
    MyBase.New(New DAOBaseHelper(New Unique.CAIRS.Common.Actions.CallRecordByMostCalledNumbers, "Call record by most called numbers"))
  End Sub

#End Region

  Protected Overrides Sub DoList(p_modelState As Unique.Utilities.ModelState)

    Dim helper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
    Dim cb As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)
    Dim tblCallRecord As Schema.CallRecord = New Schema.CallRecord
    Dim tblOrgData As Schema.OrgData = New Schema.OrgData
    Dim tblOrgTCOAssoc As Schema.OrgTCOAssoc = New Schema.OrgTCOAssoc

    Dim topXPercent As String = ""
    If Not p_modelState.HashTable.Item("TopXPercent") Is Nothing Then
      ' Val reads the leading number and ignores the rest, so "25x" yields " TOP (25) ". Invariant
      ' culture keeps "2.5" with a dot.
      topXPercent = " TOP (" & Val(p_modelState.HashTable.Item("TopXPercent").ToString).ToString(Globalization.CultureInfo.InvariantCulture) & ") "
      ' The mere presence of the Percentage key switches to PERCENT, whatever its value.
      If p_modelState.HashTable.Contains("Percentage") Then
        topXPercent &= "PERCENT "
      End If
    End If
    ' Each date condition ends in " AND " so it can sit directly in front of the fixed extension
    ' test in the WHERE clause.
    Dim whereCondition1 As String = ""
    Dim ds As DataSet
    With p_modelState.HashTable
      If .Contains("BillingStartDate") Then
        whereCondition1 &= tblCallRecord.Fn(Schema.CallRecord.Fields.Call_Date, False) & ">='" & .Item("BillingStartDate").ToString.Replace("'", "''") & "' AND "
      End If
      If .Contains("BillingEndDate") Then
        whereCondition1 &= tblCallRecord.Fn(Schema.CallRecord.Fields.Call_Date, False) & "<='" & .Item("BillingEndDate").ToString.Replace("'", "''") & "' AND "
      End If
    End With
    cb.AddRawSQLText("SELECT ")
    cb.AddRawSQLText(topXPercent)
    cb.AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Extension, False))
    cb.AddCommaToSQLText()
    cb.AddRawSQLText("COUNT(" & tblCallRecord.Fn(Schema.CallRecord.Fields.Extension, False) & ") AS " & TOTAL_CALLS)
    cb.AddRawSQLText(" FROM " & tblCallRecord.TableName)
    cb.AddRawSQLText(" INNER JOIN " & tblOrgData.TableName)
    cb.AddRawSQLText(" ON " & tblCallRecord.Fn(Schema.CallRecord.Fields.OrgGUID, True) & "=" & tblOrgData.Fn(Schema.OrgData.Fields.OrgId, True))
    ' The outer join still drops unmatched rows, because the WHERE clause below requires the TCO
    ' GUID to match.
    cb.AddRawSQLText(" LEFT OUTER JOIN " & tblOrgTCOAssoc.TableName)
    cb.AddRawSQLText(" ON " & tblOrgTCOAssoc.Fn(Schema.OrgTCOAssoc.Fields.TCOGUID, True) & "=" & tblCallRecord.Fn(Schema.CallRecord.Fields.OrgGUID, True))
    ' Rows whose extension is null or blank are excluded.
    cb.AddRawSQLText(" WHERE " & whereCondition1 & "LTRIM(ISNULL(" & tblCallRecord.Fn(Schema.CallRecord.Fields.Extension, False) & ",''))!=''")
    ' A missing TCOGUID becomes an empty string through Convert.ToString, so the query returns no
    ' rows instead of failing.
    cb.AddRawSQLText(" AND " & tblOrgTCOAssoc.Fn(Schema.OrgTCOAssoc.Fields.GUID, True) & "='" & Convert.ToString(p_modelState.HashTable.Item("TCOGUID")).Replace("'", "''") & "' GROUP BY ")
    cb.AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Extension, False) & " ORDER BY ")
    cb.AddRawSQLText(TOTAL_CALLS & " DESC")
    ds = helper.DB.ExecuteDataSet(cb.BuildDbCommand(True))
    Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
    Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(ds.Tables(0), False)
    ' Hashtable.Add throws if "DataSet" is already present, unlike the indexer assignment used
    ' elsewhere.
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

End Class
