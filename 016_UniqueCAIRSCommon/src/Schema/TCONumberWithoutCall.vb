' Defines a procedure that lists sets of organisations linked to a given TCO GUID, with directory
' number and organisation name, that have no call record through a billed assignment in an
' optional date range. The body builds the query at run time: a shared prefix goes in @SQLCommon,
' the date condition in @SQLDateFilter and the full text in @SQL. @SQL can then be narrowed with
' EXCEPT, given an ORDER BY, and is finally run with sp_executesql.
Imports Unique.Utilities.Extensions
Imports System.Text


Namespace Schema
    Partial Public NotInheritable Class StoredProcedure
        Public Class TCONumberWithoutCall
            Inherits StoredProcedureBase(Of Params)

            Public Enum Params
                TCOGuid
                StartDate
                EndDate
                IncludeNeverCalledNumbers
                OrderByClause
            End Enum

            Protected Overrides Sub FillStoredProcedureParameterCollection()
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.TCOGuid), SqlDbType.UniqueIdentifier))
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.StartDate), SqlDbType.DateTime))
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.EndDate), SqlDbType.DateTime))
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.IncludeNeverCalledNumbers), SqlDbType.Bit))
                ' The two-argument constructor makes this VarChar(255).
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.OrderByClause), SqlDbType.VarChar))


            End Sub


            Protected Overrides Function GetStoredProcedureStatements() As String
                Dim retVal As New StringBuilder

                Dim callRec As New CallRecord
                Dim mainSet As New SetMain
                Dim numberPlan As New NumberPlanListing
                Dim org As New OrgData
                Dim button As New SetButton
                Dim dirLine As New DirectoryLine
                Dim billedAssign As New BilledAssignment
                Dim bilmainAssoc As New BilledAssignmentSetMainAssoc
                Dim tcoAssoc As New OrgTCOAssoc


                ' NVarChar because sp_executesql takes a Unicode statement.
                retVal.Append(Me.GetDeclareVariable("@SQL", SqlDbType.NVarChar, 2000) & vbCrLf)
                retVal.Append(Me.GetDeclareVariable("@SQLCommon", SqlDbType.NVarChar, 2000) & vbCrLf)
                retVal.Append(GetDeclareVariable("@SQLDateFilter", SqlDbType.NVarChar, 255) & vbCrLf)

                retVal.Append("SET NOCOUNT ON;" & vbCrLf)
                retVal.Append(GetSetVariable("SQLDateFilter", "''") & vbCrLf)


                ' Only non-null dates add a condition. With both, the filter reads "<call date> >=
                ' 'start' AND <call date> <= 'end'". Each tripled quote inside the literal becomes
                ' one quote in the built text, around the cast date.
                retVal.Append("IF NOT " & PN(Params.StartDate, True) & " IS NULL" & vbCrLf)
                retVal.Append(GetSetVariable("@SQLDateFilter", "@SQLDateFilter + '" & callRec.Fn(CallRecord.Fields.Call_Date) & " >= ''' + CAST(" & PN(Params.StartDate, True) & " AS VARCHAR(23)) + ''''") & vbCrLf)

                retVal.Append("IF NOT " & PN(Params.EndDate, True) & " IS NULL" & vbCrLf)
                retVal.Append(BEGIN & vbCrLf)
                ' This IF guards only the next SET, so " AND " is added only when a start
                ' condition already exists.
                retVal.Append("IF @SQLDateFilter <> ''" & vbCrLf)
                retVal.Append(GetSetVariable("@SQLDateFilter", "@SQLDateFilter + ' AND '") & vbCrLf)
                retVal.Append(GetSetVariable("@SQLDateFilter", "@SQLDateFilter + '" & callRec.Fn(CallRecord.Fields.Call_Date) & " <= ''' + CAST(" & PN(Params.EndDate, True) & " AS VARCHAR(23)) + ''''") & vbCrLf)
                retVal.Append([END] & vbCrLf)

                ' A non-empty filter is wrapped as " AND (...)" so it can extend the WHERE of the
                ' NOT EXISTS subquery. An empty filter adds nothing.
                retVal.Append("IF @SQLDateFilter <> ''" & vbCrLf)
                retVal.Append(GetSetVariable("@SQLDateFilter", "' AND (' + @SQLDateFilter + ')'") & vbCrLf)

                ' Deliberately leaves "AND (NOT EXISTS(" open. Each use appends closing
                ' parentheses, so the date filter sits inside the subquery, and a set counts as
                ' called only when a call falls in the range.
                retVal.Append(GetSetVariable("@SQLCommon", "'SELECT DISTINCT " & mainSet.Fn(SetMain.Fields.GUID, True) & "," & numberPlan.Fn(NumberPlanListing.Fields.Directory_Number, False) & "," & org.Fn(OrgData.Fields.Organization_Name, False) & " FROM " & mainSet.TableName & " INNER JOIN " & org.TableName & " ON " & mainSet.Fn(SetMain.Fields.OrganizationGUID, True) & "=" & org.Fn(OrgData.Fields.GUID, True) & " INNER JOIN " & tcoAssoc.TableName & " ON " & tcoAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID, True) & "=" & org.Fn(OrgData.Fields.GUID, True) & " INNER JOIN " & button.TableName & " ON " & mainSet.Fn(SetMain.Fields.GUID, True) & "=" & button.Fn(SetButton.Fields.SetGUID, True) & " INNER JOIN " & dirLine.TableName & " ON " & button.Fn(SetButton.Fields.GUID, True) & "=" & dirLine.Fn(DirectoryLine.Fields.SetButtonGUID, True) & " INNER JOIN " & numberPlan.TableName & " ON " & dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & "=" & numberPlan.Fn(NumberPlanListing.Fields.GUID, True) & " WHERE (" & tcoAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID, True) & "=''' + CAST(" & PN(Params.TCOGuid, True) & " AS VARCHAR(36)) + ''') AND (NOT EXISTS(SELECT * FROM " & callRec.TableName & " INNER JOIN " & billedAssign.TableName & " ON " & callRec.Fn(CallRecord.Fields.BASGUID, True) & "=" & billedAssign.Fn(BilledAssignment.Fields.GUID, True) & " INNER JOIN " & bilmainAssoc.TableName & " ON " & billedAssign.Fn(BilledAssignment.Fields.GUID, True) & "=" & bilmainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True) & " WHERE (" & bilmainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID, True) & "=" & mainSet.Fn(SetMain.Fields.GUID, True) & ") '") & vbCrLf)

                retVal.Append(GetSetVariable("@SQL", "@SQLCommon + @SQLDateFilter + '))'") & vbCrLf)
                ' With the flag 0, sets never called at all (@SQLCommon closed without a date
                ' filter) are removed. That leaves sets called outside the range but not inside
                ' it. The ")))" closes the subquery, the outer condition and the EXCEPT group. A
                ' NULL flag also fails "= 0" and keeps never-called sets. With no dates and flag
                ' 0, both sides are the same query and the result is empty.
                retVal.Append(("IF " & PN(Params.IncludeNeverCalledNumbers, True) & " = 0") & vbCrLf)
                retVal.Append(GetSetVariable("@SQL", "'(' + @SQL + ') EXCEPT (' + @SQLCommon + ')))'") & vbCrLf)

                ' Appends the clause only when two checks pass. First, after upper-casing, turning
                ' ", " into "," and dropping " ASC" and " DESC", it may hold only letters, digits,
                ' "_", "." and ",". Second, no digit may follow a non-word character once "," is
                ' prefixed. For example "Directory_Number DESC, Organization_Name" passes, while
                ' "1", "Name,2" and "Name;x" do not.
                retVal.Append("IF NOT " & PN(Params.OrderByClause, True) & " IS NULL AND PATINDEX('%[^A-Za-z0-9_.,]%', REPLACE(REPLACE(REPLACE(UPPER(" & PN(Params.OrderByClause, True) & "), ', ', ','), ' ASC', ''), ' DESC', '')) = 0 AND PATINDEX('%[^A-Za-z0-9_][0-9]%', ',' + " & PN(Params.OrderByClause, True) & ") = 0" & vbCrLf)
                retVal.Append(GetSetVariable("@SQL", "@SQL + ' ORDER BY ' + " & PN(Params.OrderByClause, True)) & vbCrLf)

                retVal.Append(("EXEC sp_executesql @SQL" & vbCrLf))
                Return retVal.ToString
            End Function

            Public Overrides ReadOnly Property ProcedureName() As String
                Get
                    Return "TCONumberWithoutCall"
                End Get
            End Property
        End Class

    End Class
End Namespace
