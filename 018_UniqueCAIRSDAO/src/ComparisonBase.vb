Imports System.Collections.Specialized
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log

Partial Public Class SwitchSync
    Implements IDAOHandler

    Partial Public MustInherit Class ComparisonBase
        Inherits Utilities.BaseClass.DisposableBase

        Friend Const NOSYNC = "~NOSYNC~"
#Region "Private Declarations"
        Private m_syncLog As New SwitchSyncLog
#End Region

        Friend BringInRecordFromSwitch As Boolean = True

#Region "Protected Declarations"
#End Region


#Region "3. Switch Sync functions to modify"
        Private m_syncArgs As SwitchSyncArgs
        Private m_associations As DataTable
        Private m_baseDaoHelper As DAOHelper
#End Region

        Private m_msSyncAction As String
        Private m_ReportResults As DataTable
        'final table used for editing config sets in datagrid
        Private m_schemaObject As Utilities.IClsDataDefinition

        ''' <summary>
        ''' The type of switch this comparison is for.
        ''' </summary>
        Private m_switchType As DTO.Table.Switch.SwitchType

#Region "Leveraged Overridden Methods"
        ''' <summary>
        ''' Initializes the commands that are used for comparisson
        ''' </summary>
        Protected Overridable Sub InitCommands()

        End Sub

        ''' <summary>
        ''' Overridden to perform customize comparisson for the specific switch sync type
        ''' </summary>
        ''' <param name="switchGuid"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected MustOverride Function GetCurrentResults(ByVal switchGuid As Guid) As DataTable

        ''' <summary>
        ''' Overridden to set fields not to be compared
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected MustOverride Function GetColumnsToIgnore() As StringCollection

        ''' <summary>
        ''' Filterfields used to build the filter expression and to find a match for a 
        ''' row in the table to filter.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected MustOverride Function GetFilterFields() As FilterFields

#End Region

        ''' <summary>
        ''' Default class constructor.  
        ''' </summary>
        ''' <param name="schemaObj">IClsDataDefinition object used for comparisson. The schema of the data being compared is defined by this object.</param>
        ''' <param name="args">SwitchSyncArgs object containing the Switch/Site information related to the comparisson.</param>
        ''' <param name="msSyncAction">String value containing the model state sync action</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal schemaObj As Utilities.IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            ' The order matters because SwitchType is read from SyncArgs.SwitchGuid, so SyncArgs
            ' must be set first. InitCommands runs last and from the base constructor, so an
            ' override runs before the derived class's field initializers and constructor body.
            SchemaObject = schemaObj
            SyncArgs = args
            SwitchType = CType(Unique.CAIRS.DAO.Switch.DoGetSwitchType(SyncArgs.SwitchGuid), DTO.Table.Switch.SwitchType)
            ModelStateSyncAction = msSyncAction
            m_baseDaoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            InitCommands()
        End Sub

        Public Sub DoComparison(ByVal reportData As DataTable, ByVal comparisonTblName As String, Optional ByVal dumpRange As String = "", Optional processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper = Nothing)
            SyncArgs.Performance.StartTimer("Comparison Master Process")
            Try

                ' The steps run in order on the same comparison data. ReportResults is written
                ' only when all of them finish without throwing, and the timer is stopped either
                ' way.
                Dim syncComparisonData = DoComparison_Initialize(reportData, comparisonTblName, dumpRange, processHelper)
                DoComparison_BuildSwitchDataTable(syncComparisonData)
                DoComparison_CompareSwitchToCairsData(syncComparisonData)

                InsertComparedDataTable(SyncArgs.SyncProjectGuid, ReportResults)
            Finally
                SyncArgs.Performance.StopTimer("Comparison Master Process")
            End Try
        End Sub

        'This method determines whether an expression is defined within a
        'field association. 
        Protected Function ContainsExpression(ByVal defaultValue As String) As Boolean

            ' Matching is by substring, and words are matched without regard to case. Any value
            ' containing one of these characters or words, such as an ampersand or LEFT inside a
            ' longer word, is handled as an expression. <> is caught by the < and > tests.
            If defaultValue.Contains("=") OrElse defaultValue.Contains(">") OrElse defaultValue.Contains("<") OrElse _
               defaultValue.ToUpper.Contains("LIKE") OrElse defaultValue.ToUpper.Contains("RIGHT") OrElse _
               defaultValue.ToUpper.Contains("LEFT") OrElse defaultValue.ToUpper.Contains("SUBS") OrElse defaultValue.Contains("&") Then
                Return True
            End If

            Return False

        End Function

        'This method takes a report row and the expression that was defined
        'within a field association. It returns the value to insert into the 
        'transformed table based on evaluating the expression against the row.
        Protected Function GetValueFromExpression(ByVal reportRow As DataRow, ByVal expression As String) As String

            ' Clauses are separated by semicolons and tried in order. The first one that yields a
            ' value is returned, and String.Empty is returned when none does.
            If Not expression.Contains(";"c) Then expression &= ";"
            Dim expressionParts() As String = expression.Split(";"c)

            ' The test order matters: NOT LIKE is checked before LIKE, and <> before <, because
            ' each contains the other. A clause with = goes to DoEquals even if it also has < or
            ' >. A clause with no operator is a plain concatenation and is returned at once, so
            ' later clauses are never reached.
            For Each exp As String In expressionParts
                If exp.Trim = "" Then 'Do nothing.
                ElseIf exp.Contains("=") Then
                    Dim evalResult As Object = DoEquals(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                ElseIf exp.Contains("<>") Then
                    Dim evalResult As Object = DoNotEquals(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                ElseIf exp.ToUpper.Contains("NOT LIKE") Then
                    Dim evalResult As Object = DoNotLike(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                ElseIf exp.ToUpper.Contains("LIKE") Then
                    Dim evalResult As Object = DoLike(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                ElseIf exp.ToUpper.Contains("<") Then
                    Dim evalResult As Object = DoLessThan(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                ElseIf exp.ToUpper.Contains(">") Then
                    Dim evalResult As Object = DoGreaterThan(reportRow, exp)
                    If evalResult IsNot Nothing Then Return evalResult.ToString
                Else
                    Return DoStringConcats(reportRow, exp)
                End If
            Next

            Return String.Empty

        End Function

        ''' <summary>
        ''' A clause has the form column=value|result. The part before the bar is the condition, and
        ''' the part after it is built by DoStringConcats when the condition holds. A null column
        ''' value means the clause does not match, so the next clause is tried. Example:
        ''' Type=MAIN|DN returns the row's DN when Type is MAIN.
        ''' </summary>
        Private Function DoEquals(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = expParts(0).Split("="c)

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            If actualValue.Trim = evalParts(1).Trim Then
                Return DoStringConcats(reportRow, expParts(1).Trim)
            End If

            Return Nothing
        End Function

        Private Function DoNotEquals(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = Regex.Split(expParts(0), "<>")

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            If actualValue.Trim <> evalParts(1).Trim Then
                Return DoStringConcats(reportRow, expParts(1).Trim)
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the result only when the value does not contain the right-hand text. No
        ''' wildcards are interpreted.
        ''' </summary>
        Private Function DoNotLike(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = Regex.Split(expParts(0), "NOT LIKE", RegexOptions.IgnoreCase)

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            If actualValue.Contains(evalParts(1).Trim) Then
                Return Nothing
            Else
                Return DoStringConcats(reportRow, expParts(1).Trim)
            End If

        End Function

        ''' <summary>
        ''' LIKE is plain containment with no wildcards, so Name LIKE AB matches any value that
        ''' contains AB.
        ''' </summary>
        Private Function DoLike(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = Regex.Split(expParts(0), "LIKE", RegexOptions.IgnoreCase)

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            If actualValue.Contains(evalParts(1).Trim) Then
                Return DoStringConcats(reportRow, expParts(1).Trim)
            Else
                Return Nothing
            End If

        End Function

        Private Function DoLessThan(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = expParts(0).Split("<"c)

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            'In the case of CID ranges, they would need to be handled numerically
            'not based on string value comparison.  If parse works it should have
            'been a numeric value and should be handled numerically.
            Dim actualValueAsInteger As Integer
            Dim rangeValueAsInteger As Integer
            ' Both sides are compared as integers when both parse. Example: 9 < 10 holds as
            ' integers, while as strings 9 sorts after 10. Otherwise string ordering is used.
            If (Integer.TryParse(actualValue.Trim(), actualValueAsInteger) AndAlso Integer.TryParse(evalParts(1).Trim, rangeValueAsInteger)) Then
                If actualValueAsInteger < rangeValueAsInteger Then
                    Return DoStringConcats(reportRow, expParts(1).Trim)
                Else
                    Return Nothing
                End If
            Else
                If actualValue.Trim < evalParts(1).Trim Then
                    Return DoStringConcats(reportRow, expParts(1).Trim)
                Else
                    Return Nothing
                End If
            End If
        End Function

        Private Function DoGreaterThan(ByVal reportRow As DataRow, ByVal test As String) As Object
            Dim expParts() As String = test.Split("|"c)
            Dim evalParts() As String = expParts(0).Split(">"c)

            CheckThenExpressionIsComplete(test, expParts)

            If reportRow.Table.Columns.Contains(evalParts(0).Trim) AndAlso reportRow(evalParts(0).Trim) Is DBNull.Value Then Return Nothing

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(evalParts(0).Trim) Then
                actualValue = reportRow(evalParts(0).Trim).ToString
            Else : actualValue = evalParts(0).Trim
            End If

            'In the case of CID ranges, they would need to be handled numerically
            'not based on string value comparison.  If parse works it should have
            'been a numeric value and should be handled numerically.
            Dim actualValueAsInteger As Integer
            Dim rangeValueAsInteger As Integer
            ' Same numeric-first rule as DoLessThan: 10 > 9 holds here although the string 10
            ' sorts before 9.
            If (Integer.TryParse(actualValue.Trim(), actualValueAsInteger) AndAlso Integer.TryParse(evalParts(1).Trim, rangeValueAsInteger)) Then
                If actualValueAsInteger > rangeValueAsInteger Then
                    Return DoStringConcats(reportRow, expParts(1).Trim)
                Else
                    Return Nothing
                End If
            Else
                If actualValue.Trim > evalParts(1).Trim Then
                    Return DoStringConcats(reportRow, expParts(1).Trim)
                Else
                    Return Nothing
                End If
            End If

        End Function

        ''' <summary>
        ''' Parts are joined by &amp; and each is trimmed, so spaces around &amp; do not reach the
        ''' result. Example: LEFT(DN,3)&amp;-&amp;RIGHT(DN,4) with DN 5551234 gives 555-1234.
        ''' </summary>
        Private Function DoStringConcats(ByVal reportRow As DataRow, ByVal expThen As String) As String

            If Not expThen.Contains("&"c) Then expThen &= "&"
            Dim expThenParts() As String = expThen.Split("&"c)
            Dim concatResult As String = ""

            For Each part As String In expThenParts
                concatResult &= CheckForSubStrings(reportRow, part.Trim)
            Next

            Return concatResult

        End Function

        ''' <summary>
        ''' A part containing RIGHT, LEFT or SUBS in any case is parsed as that function, tested in
        ''' this order, even when it is really a column name. Otherwise a column name yields the row
        ''' value, and anything else is returned as literal text.
        ''' </summary>
        Private Function CheckForSubStrings(ByVal reportRow As DataRow, ByVal text As String) As String
            If text.ToUpper.Contains("RIGHT") Then Return DoRight(reportRow, text)
            If text.ToUpper.Contains("LEFT") Then Return DoLeft(reportRow, text)
            If text.ToUpper.Contains("SUBS") Then Return DoSubs(reportRow, text)

            If reportRow.Table.Columns.Contains(text) Then Return reportRow(text).ToString
            Return text
        End Function

        ''' <summary>
        ''' Arguments are read between the first ( and the first ). Integer.Parse throws
        ''' FormatException when the count is not a number. Substring throws
        ''' ArgumentOutOfRangeException when the value is shorter than the count. RIGHT(DN,4) on
        ''' 5551234 gives 1234.
        ''' </summary>
        Private Function DoRight(ByVal reportRow As DataRow, ByVal text As String) As String
            Dim openIndex As Integer = text.IndexOf("("c)
            Dim closeIndex As Integer = text.IndexOf(")"c)
            Dim length As Integer = closeIndex - openIndex - 1
            Dim args() As String = text.Substring(openIndex + 1, length).Split(","c)

            'Current format is ..|RIGHT(column,#)| so args(0) is "column" and args(1) is "#"
            Dim numChars As Integer = Integer.Parse(args(1).Trim)

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(args(0).Trim) Then
                actualValue = reportRow(args(0).Trim).ToString
            Else : actualValue = args(0).Trim
            End If

            Dim result As String = actualValue.Substring(actualValue.Length - numChars)

            Return result
        End Function

        ''' <summary>
        ''' Same parsing as DoRight, but takes characters from the start: LEFT(DN,3) on 5551234
        ''' gives 555. A value shorter than the count throws.
        ''' </summary>
        Private Function DoLeft(ByVal reportRow As DataRow, ByVal text As String) As String
            Dim openIndex As Integer = text.IndexOf("("c)
            Dim closeIndex As Integer = text.IndexOf(")"c)
            Dim length As Integer = closeIndex - openIndex - 1
            Dim args() As String = text.Substring(openIndex + 1, length).Split(","c)

            'Current format is ..|LEFT(column,#)| so args(0) is "column" and args(1) is "#"
            Dim numChars As Integer = Integer.Parse(args(1).Trim)

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(args(0).Trim) Then
                actualValue = reportRow(args(0).Trim).ToString
            Else : actualValue = args(0).Trim
            End If

            Dim result As String = actualValue.Substring(0, numChars)

            Return result
        End Function

        ''' <summary>
        ''' The start is zero-based, as in String.Substring: SUBS(DN,3,2) on 5551234 gives 12. A
        ''' start plus count past the end of the value throws.
        ''' </summary>
        Private Function DoSubs(ByVal reportRow As DataRow, ByVal text As String) As String
            Dim openIndex As Integer = text.IndexOf("("c)
            Dim closeIndex As Integer = text.IndexOf(")"c)
            Dim length As Integer = closeIndex - openIndex - 1
            Dim args() As String = text.Substring(openIndex + 1, length).Split(","c)

            'Current format is ..|SUBS(column,#,#)| so args(0) is "column" and args(1) is "#" and
            'args(2) is "#"
            Dim startIndex As Integer = Integer.Parse(args(1).Trim)
            Dim numChars As Integer = Integer.Parse(args(2).Trim)

            Dim actualValue As String
            If reportRow.Table.Columns.Contains(args(0).Trim) Then
                actualValue = reportRow(args(0).Trim).ToString
            Else : actualValue = args(0).Trim
            End If

            Dim result As String = actualValue.Substring(startIndex, numChars)

            Return result
        End Function

        ''' <summary>
        ''' Every conditional clause needs exactly one bar between condition and result. Otherwise
        ''' the whole evaluation stops with this exception.
        ''' </summary>
        Private Sub CheckThenExpressionIsComplete(ByVal expThen As String, ByVal expThenParts() As String)
            If expThenParts.Length <> 2 Then Throw New InvalidExpressionException(String.Format("The expression " & expThen & " is incomplete. Error with Sync Field Associations. Please review and correct the issue."))
        End Sub

#Region "Filter"

        ''' <summary>
        ''' Derived classes that reach the RowFilter path must override this, because the default
        ''' throws.
        ''' </summary>
        Protected Overridable Function GetFilter(ByVal dataViewRow As DataRowView, ByVal xxPortGUID As Guid) As String
            Throw New NotImplementedException("GetFilter not implemented.")
        End Function

        ''' <summary>
        ''' With filter fields set, rows are found by key through DataView.FindRows. That method
        ''' searches on the view's Sort columns, so the key from BuildSearch must follow the sort
        ''' order. Without filter fields the RowFilter path is used, and it needs GetFilter
        ''' overridden.
        ''' </summary>
        Protected Overridable Function FindMatchingRows(ByVal dataViewToFilter As DataView, ByVal matchRow As DataRowView, ByVal xxPortGUID As Guid) As DataRowView()
            If m_filterFields IsNot Nothing Then
                Return dataViewToFilter.FindRows(m_filterFields.BuildSearch(matchRow))
            Else
                Return FindMatchingRowsUsingRowFilter(dataViewToFilter, matchRow, xxPortGUID)
            End If
        End Function

        Protected Function FindMatchingRowsUsingRowFilter(ByVal dataViewToFilter As DataView, ByVal matchRow As DataRowView, ByVal xxPortGUID As Guid) As DataRowView()
            ApplyFilter(dataViewToFilter, matchRow, xxPortGUID)

            Dim size As Integer = dataViewToFilter.Count
            ' With no match, size is 0 and results(-1) declares an empty array.
            Dim results(size - 1) As DataRowView
            For x As Integer = 0 To size - 1
                results(x) = dataViewToFilter.Item(x)
            Next

            ' Rows are copied out first because Item indexes the filtered view. The filter is then
            ' cleared so the view is unfiltered for the next lookup.
            dataViewToFilter.RowFilter = String.Empty
            Return results
        End Function

        Protected Sub ApplyFilter(ByVal dataViewToFilter As DataView, ByVal matchRow As DataRowView, ByVal xxPortGUID As Guid)
            SyncArgs.Performance.StartTimer("Comparison -- Apply Filter")

            Dim filter As String
            filter = GetFilter(matchRow, xxPortGUID)
            dataViewToFilter.RowFilter = PortSyncBRI(filter, dataViewToFilter, matchRow)

            SyncArgs.Performance.StopTimer("Comparison -- Apply Filter")
        End Sub

#End Region

        'This method is meant to be overridden by derived classes and gives the users of
        'classes derived from ComparisonBase a place where they can do additional processing
        'before adding a row to the results table.
        Protected Overridable Function BeforeAddRow(ByVal ReportResultsRow As DataRow, ByVal reportResultView As DataView, ByVal reportDataRow As DataRow) As Boolean
            Return True
        End Function

        'This method is meant to be overridden by derived classes and gives the users of
        'classes derived from ComparisonBase a place where they can do additional processing
        'before starting comparisson process.
        Protected Overridable Sub BeforeBeginCompare()

        End Sub

        'If Field Association has invalid column name then displays an exception message.
        Protected Overridable Sub PopulateStatusFieldWithMissingFieldInfo(ByVal row As DataRow, ByVal originalValue As Object, ByVal columnName As String)
            ' The message is skipped only when it already makes up the whole Status. When Status
            ' already holds other entries, the same message is appended again. An empty original
            ' value adds a note to check the field associations.
            If row("Status") Is DBNull.Value = True Then
                row("Status") = String.Format("EXCEPTION: {0} {1} does not exist for this switch", columnName, originalValue)
                If CStr(originalValue) = "" Then
                    row("Status") = row("Status").ToString() + "; No data, check field associations."
                End If
            Else
                If CStr(originalValue) = "" Then
                    If CStr(row("Status")) <> String.Format("EXCEPTION: {0} {1} does not exist for this switch", columnName, originalValue) + "; No data, check field associations." Then
                        row("Status") = row("Status").ToString() + ";" + String.Format("EXCEPTION: {0} {1} does not exist for this switch", columnName, originalValue) + "; No data, check field associations."
                    End If
                Else
                    If CStr(row("Status")) <> String.Format("EXCEPTION: {0} {1} does not exist for this switch", columnName, originalValue) Then
                        row("Status") = row("Status").ToString() + ";" + String.Format("EXCEPTION: {0} {1} does not exist for this switch", columnName, originalValue)
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Every name in SwitchSyncCommonFields, plus SwitchGUID, is left out of the comparison.
        ''' </summary>
        Protected Function GetStandardColumnsToIgnore() As StringCollection
            Dim columnsToIgnore As New StringCollection
            Dim compCols() As String = System.Enum.GetNames(GetType(Schema.SwitchSyncCommonFields))
            For Each colName As String In compCols
                columnsToIgnore.Add(colName)
            Next

            columnsToIgnore.Add("SwitchGUID")

            Return columnsToIgnore
        End Function

        Private Function IsFieldToSkipOnNonPrimary(ByVal curColName As String) As Boolean
            Dim setMainSchema As New Schema.SetMain
            Dim crossConnectSchema As New Schema.CrossConnect
            Dim crossJackSchema As New Schema.CrossJack

            ' Select Case takes the first match. hii is tested first and returns False ahead of
            ' the SetMain DBFields test in Case Else, so it must stay first.
            Select Case curColName
                Case setMainSchema.Fn(Schema.SetMain.Fields.hii, False)
                    Return False
                Case crossConnectSchema.Fn(Schema.CrossConnect.Fields.BuildingGUID, False)
                    Return True
                Case crossConnectSchema.Fn(Schema.CrossConnect.Fields.Floor, False)
                    Return True
                Case crossConnectSchema.Fn(Schema.CrossConnect.Fields.Room, False)
                    Return True
                Case crossJackSchema.Fn(Schema.CrossJack.Fields.Jack, False)
                    Return True
                Case Else
                    If setMainSchema.DBFields.Contains(curColName) Then Return True
            End Select

            Return False
        End Function

#Region "CompareRows"
        ''' <summary>
        ''' Provides a generic implementation for determining if the currentRow provided by the user 
        ''' is the same as the mergedRow generated by combining the SwitchReport and associated fields data. 
        ''' This function goes through each column listed in the internalColumnsBeingCompared 
        ''' collection and compares the respective value in the currentRow with the mergedRow. If it finds 
        ''' a column for which the values aren't identical it returns False, otherwize it returns true.
        ''' </summary>
        ''' <param name="currentRow">The row from the target table (CAIRS table).</param>
        ''' <param name="mergedRow">A row that contains the combination of the Switch table fields and the associated fields.</param>
        ''' <param name="colsToIgnore">A StringCollection that contains the names of columns that should be skipped.</param>
        ''' <param name="internalColumnsBeingCompared">A StringCollection containing the names of columns to be compared.</param>
        ''' <returns>True if the rows are the same, otherwise, False.</returns>
        ''' <remarks></remarks>
        Protected Overridable Function CompareRows(ByVal currentRow As DataRowView, ByVal mergedRow As DataRow, ByVal colsToIgnore As StringCollection, ByVal internalColumnsBeingCompared As StringCollection) As Boolean

            ' Columns are taken from the current row's table, so mergedRow must carry every
            ' compared column. The ignore list takes precedence over the compare list.
            Dim tbl As DataTable = currentRow.DataView.Table
            ' Both checks are made once per call from the merged row and drive the Jack and
            ' floor/room skips below.
            Dim hasJackBeenAdded = CheckIfJackShouldBeSynced(mergedRow)
            Dim hasRoomBeenAdded = CheckIfFloorOrRoomShouldBeSynced(mergedRow)
            Dim isISDNKSet As Boolean = False
            ' Without a SubType column the set is not treated as ISDNK.
            If tbl.Columns.Contains(Schema.SetMain.Fields.SubType.ToString()) Then
                'to decide whether to compare the Floor and the Room, as we are not syncing these field for ISDNK set
                isISDNKSet = Utilities.StringManip.ObjectToString(currentRow(tbl.Columns(Schema.SetMain.Fields.SubType.ToString()).ColumnName)).Trim().ToUpper() = "ISDNKSET"
            End If

            For i As Integer = 0 To tbl.Columns.Count - 1
                Dim colName As String = tbl.Columns(i).ColumnName
                If colsToIgnore.Contains(colName) Then Continue For

                'This checks the cols to see if they contain the values
                If internalColumnsBeingCompared.Contains(colName) Then
                    'In the case of feature buttons, only compare specific fields for empty follow on buttons
                    'and for main buttons of ISDNK sets.
                    If IsFieldToSkipOnNonPrimary(colName) AndAlso currentRow.DataView.Table.Columns.Contains(Schema.SetButton.Fields.ButtonKind.ToString()) Then
                        Dim buttonType As DTO.Table.SetTypeButton.ButtonType = CType(currentRow(Schema.SetButton.Fields.Button_Type.ToString), DTO.Table.SetTypeButton.ButtonType)
                        ' When ButtonKind does not parse, buttonValue stays 0 and the button is
                        ' handled as a follow-on.
                        Dim buttonValue As Integer
                        'check the row processed is main(1) or followon(0) button 
                        Integer.TryParse(currentRow(Schema.SetButton.Fields.ButtonKind.ToString), buttonValue)
                        If (buttonValue <> 0 OrElse (buttonValue = 0 AndAlso buttonType <> DTO.Table.SetTypeButton.ButtonType.Empty)) AndAlso (buttonValue <> 1 OrElse Not isISDNKSet) Then Continue For
                    End If

                    'Fix for bug 25906: We don't want to compare Jack when the jack Number was manually
                    'asked for but the SyncToCAIRS setting for the jack submodel is "OFF"
                    If colName = Schema.CrossJack.Fields.JN.ToString() AndAlso hasJackBeenAdded = False Then Continue For

                    'Skip comparing cross connect floor and room if they should not be synced.
                    If (((colName = Schema.CrossConnect.Fields.FL_Zxkw1Abn7.ToString()) OrElse (colName = Schema.CrossConnect.Fields.Rm_ZPkt1Abn2.ToString())) AndAlso hasRoomBeenAdded = False) Then Continue For

                    ' Both values are trimmed and upper-cased, so differences in case or
                    ' surrounding spaces do not count as a change.
                    Dim curColHasVal As String = Utilities.StringManip.ObjectToString(currentRow(tbl.Columns(i).ColumnName)).Trim().ToUpper()
                    Dim mergedColHasVal As String = Utilities.StringManip.ObjectToString(mergedRow(tbl.Columns(i).ColumnName)).Trim().ToUpper()

                    If curColHasVal <> mergedColHasVal Then
                        If (curColHasVal = "" AndAlso mergedColHasVal = "NULL") OrElse (String.IsNullOrEmpty(curColHasVal) AndAlso mergedColHasVal = Guid.Empty.ToString()) Then Continue For
                        Return False
                    End If
                End If
            Next

            Return True    'It did not find a column where the values where not the same, therefore True
        End Function
        ''' <summary>
        ''' Returns True only when floor or room holds a non-blank value and the CrossJack Rm_
        ''' column is also filled. CompareRows skips floor and room when this is False.
        ''' </summary>
        Private Function CheckIfFloorOrRoomShouldBeSynced(ByVal switchRow As DataRow) As Boolean
            Dim switchTblSchema As DataColumnCollection = switchRow.Table.Columns
            Dim flColName = Schema.CrossConnect.Fields.FL_Zxkw1Abn7.ToString()
            Dim optionColName = Schema.CrossConnect.Fields.Rm_ZPkt1Abn2.ToString()
            If (switchTblSchema.Contains(flColName) AndAlso switchRow(switchTblSchema(flColName.ToString()).ColumnName).ToString.Trim <> String.Empty) OrElse (switchTblSchema.Contains(optionColName) AndAlso switchRow(switchTblSchema(optionColName.ToString()).ColumnName).ToString.Trim <> String.Empty) Then
                Dim jackColName = Schema.CrossJack.Fields.Rm_
                If switchRow(switchTblSchema(jackColName.ToString()).ColumnName).ToString.Trim = String.Empty Then Return False
                Return True
            End If
            Return False
        End Function


#End Region

    End Class
End Class
