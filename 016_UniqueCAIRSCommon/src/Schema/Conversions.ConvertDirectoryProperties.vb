' Holds database conversions that change existing data through the SqlConnection supplied in the
' conversion parameters. One seeds the billing cycle plan with twelve monthly periods per account
' type. One numbers the call appearances of directory lines within each set. One gives each
' directory line sharing a properties row its own copy and fills empty property columns from the
' set's first line. One trims spaces from directory numbers. The directory-properties conversion
' threads one shared transaction field through the reads and writes of its set loop and commits in
' batches.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports Unique.Utilities
Imports Unique.cUtil
Imports System.ComponentModel
Imports Unique.Meta
Imports Unique
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports Unique.CoreBase

Namespace Schema
Partial Public Class Conversions


    Partial Public Class ConvertBillingCyclePlanFix
        Inherits BaseConvertData
        ''' <summary>
        ''' Decides from the current row count which account type still needs a plan. With exactly
        ''' twelve rows, the type of the first row is taken as present and the other type, 0 or 1,
        ''' is added. With no rows, both types are added. Any other count leaves the table
        ''' untouched. For example, twelve rows of type 0 lead to twelve new rows of type 1, giving
        ''' twenty-four.
        ''' </summary>
        Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)
            Dim sourceTable As DataTable
            'get billing cycle from table
            sourceTable = GetBillingCyclePlan([params].DBConnection)
            If (sourceTable.Rows.Count() = 12) Then
                Dim accountType As Byte = sourceTable.Rows(0)(fldAcctType)
                If (accountType = 0) Then
                    InsertBillingCycleRows([params].DBConnection, 1)
                Else
                    InsertBillingCycleRows([params].DBConnection, 0)
                End If
            ElseIf sourceTable.Rows.Count() = 0 Then
                InsertBillingCycleRows([params].DBConnection, 0)
                InsertBillingCycleRows([params].DBConnection, 1)
            End If
        End Sub

        ''' <summary>
        ''' Reads the sequence and account type of every billing cycle plan row inside the
        ''' conversion transaction. A failure is rethrown wrapped, with the original kept as the
        ''' inner exception.
        ''' </summary>
        Private Function GetBillingCyclePlan(ByVal dbConn As SqlConnection) As DataTable
            Dim returnTable As New DataTable
            Dim da As New SqlDataAdapter
            Dim sSql As String
            sSql = "SELECT " & fldSequence & "," & fldAcctType
            sSql &= " FROM " & schBCPlan.TableName
            Dim cmd As New SqlCommand(sSql, dbConn)
            Try
                ' When a local transaction is pending on the connection, SqlClient refuses to run
                ' a command that is not enlisted in it, so the field is attached before filling.
                cmd.Transaction = m_convertTransaction
                da.SelectCommand = cmd
                da.Fill(returnTable)
            Catch ex As Exception
                Throw New Exception("Failed to get ""Billing Cycle Plan"" from BillingCyclePlan Table ", ex)
            End Try
            Return returnTable
        End Function

        ''' <summary>
        ''' Builds one batch of twelve INSERT statements, one per month with sequence 1 through 12,
        ''' and sends it in a single ExecuteNonQuery within the conversion transaction. Each row
        ''' gets a freshly generated GUID, and accountType is appended as a bare number for
        ''' Account_Type.
        ''' </summary>
        Private Sub InsertBillingCycleRows(ByVal dbConn As SqlConnection, ByVal accountType As Byte)
            Dim cmd As New SqlCommand
            Dim da As New SqlDataAdapter
            Dim strSQL As String

            strSQL = "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            ' Dates are unseparated year-month-day strings, which SQL Server reads the same way
            ' under any DATEFORMAT setting. Each period is a calendar month of 2010, billed on the 5th and
            ' due on the 20th of the following month. For example, January 2010 bills on 2/5/2010
            ' and is due on 2/20/2010.
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 1 & ", '20100101', '20100131', '20100205', '20100220'," & accountType
            ' The trailing semicolon separates the statements so the server runs all twelve in
            ' order as one batch.
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 2 & ", '20100201', '20100228', '20100305', '20100320'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 3 & ", '20100301', '20100331', '20100405', '20100420'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 4 & ", '20100401', '20100430', '20100505', '20100520'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 5 & ", '20100501', '20100531', '20100605', '20100620'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 6 & ", '20100601', '20100630', '20100705', '20100720'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 7 & ", '20100701', '20100731', '20100805', '20100820'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 8 & ", '20100801', '20100831', '20100905', '20100920'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 9 & ", '20100901', '20100930', '20101005', '20101020'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 10 & ", '20101001', '20101031', '20101105', '20101120'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 11 & ", '20101101', '20101130', '20101205', '20101220'," & accountType
            strSQL &= "); "

            strSQL = strSQL & "Insert into " & schBCPlan.TableName
            strSQL &= " ([GUID],[Sequence],[From_Date],[To_Date],[Billing_Date],[Due_Date],[Account_Type])"
            strSQL &= " VALUES ("
            ' The December period crosses the year, so its billing and due dates fall in January
            ' 2011.
            strSQL &= "'" & System.Guid.NewGuid.ToString() & "'," & 12 & ", '20101201', '20101231', '20110105', '20110120'," & accountType
            strSQL &= "); "

            cmd.Connection = dbConn
            cmd.CommandText = strSQL
            cmd.Transaction = m_convertTransaction
            cmd.ExecuteNonQuery()
        End Sub


    End Class



    ''' <summary>
    ''' Sets Call_Appearance_Number on each directory line reached through a set's buttons. Within
    ''' one set, lines pointing to the same number plan listing are numbered 1, 2, 3 in the order
    ''' they are read. A listing that appears once in the set gets 1.
    ''' </summary>
    Public Class Convert4_0_5_CallAppearanceNumber
        Inherits BaseConvertData

        ''' <summary>
        ''' Reports AfterTableAndViewCreation, the same stage the other conversions here return.
        ''' </summary>
        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName As String
            Get
                Return "Call Appearance Number"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion As String
            Get
                Return "4.0.5.150"
            End Get
        End Property

        ''' <summary>
        ''' Loads all set GUIDs and the whole set-button-line join into memory once, then groups the
        ''' join rows per set by filtering the DataTable instead of querying per set. Each line's
        ''' update is its own statement with no transaction, so a failure midway leaves the lines
        ''' handled before it already updated.
        ''' </summary>
        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            'Download all of the records into a DataTable and
            'filter the DataTable based on the SetMain.GUID

            If params.DBConnection.State <> ConnectionState.Open Then params.DBConnection.Open()

            Dim setMainSch As New SetMain
            Dim dirLinSch As New DirectoryLine
            Dim setBtnSch As New SetButton

            'Get all of the setMainRecord
            Dim setMainData As New DataTable
            Dim sSQL = "SELECT " & setMainSch.Fn(SetMain.Fields.GUID) & " FROM " & setMainSch.TableName
            Using setMainCmd As New SqlClient.SqlCommand(sSQL, params.DBConnection)
                setMainData.Load(setMainCmd.ExecuteReader)
            End Using

            'getting all of the data rows from the directoryline; this is probably less expensive then trying to run the COUNT() for each one of these
            Dim dirLineData As New DataTable
            ' The line's own GUID is aliased as its qualified name with periods stripped, and the
            ' same expression reads it back below, keeping it apart from the set's GUID column.
            sSQL = "SELECT " & setMainSch.Fn(SetMain.Fields.GUID, True) & " AS " & setMainSch.Fn(SetMain.Fields.GUID, False) _
                   & ", " & dirLinSch.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & " AS " & dirLinSch.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False) _
                   & ", " & dirLinSch.Fn(DirectoryLine.Fields.GUID, True) & " AS " & dirLinSch.Fn(DirectoryLine.Fields.GUID, True).Replace(".", "") _
                   & " FROM " & setMainSch.TableName _
                   & " INNER JOIN " & setBtnSch.TableName & " ON " & setMainSch.Fn(SetMain.Fields.GUID, True) & " = " & setBtnSch.Fn(SetButton.Fields.SetGUID, True) _
                   & " INNER JOIN " & dirLinSch.TableName & " ON " & setBtnSch.Fn(SetButton.Fields.GUID, True) & " = " & dirLinSch.Fn(DirectoryLine.Fields.SetButtonGUID, True)


            Using dirLineCmd As New SqlClient.SqlCommand(sSQL, params.DBConnection)
                dirLineData.Load(dirLineCmd.ExecuteReader)
            End Using

            'Run through each of the SetMainRecords
            For index = 0 To setMainData.Rows.Count - 1
                Dim setMainRow As DataRow = setMainData.Rows(index)
                Dim setMainGuid = setMainRow(0)

                ' DataTable.Select compares the GUID column with the set's GUID rendered as text.
                ' Matches come back in table order, which the query does not sort, and that order
                ' decides which line gets which number.
                Dim dirLineRows() As DataRow = dirLineData.Select("GUID = '" & setMainGuid.ToString & "'")

                'We now have the DirectoryLines for the current iteration
                Dim numPlanCountDict As New Hashtable
                For Each dirRow As DataRow In dirLineRows
                    Dim numPlanListGuid As Guid = dirRow(dirLinSch.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False))  'Grab the DirectoryLine.NumberPlanListing
                    Dim dirLineGuid As Guid = dirRow(dirLinSch.Fn(DirectoryLine.Fields.GUID, True).Replace(".", ""))

                    'If the NumberPlanListing.GUID has already been counted, take the next value
                    'Else, it will be the first appearance for this directory line
                    Dim appearanceNumber As Integer
                    If numPlanCountDict.Contains(numPlanListGuid) Then
                        appearanceNumber = CInt(numPlanCountDict(numPlanListGuid)) + 1
                    Else
                        appearanceNumber = 1
                    End If
                    numPlanCountDict(numPlanListGuid) = appearanceNumber

                    UpdateNumberAppearance(params.DBConnection, appearanceNumber, dirLinSch, dirLineGuid)

                Next

            Next

        End Sub


        ''' <summary>
        ''' Writes one appearance number to one directory line found by GUID, passing both as
        ''' parameters. It opens the connection first if it was closed, and runs outside any
        ''' transaction.
        ''' </summary>
        Private Sub UpdateNumberAppearance(ByVal conn As SqlConnection, ByVal value As Integer, ByVal dirLineSch As DirectoryLine, ByVal dirLineGuid As Guid)
            Dim sSQL = "UPDATE " & dirLineSch.TableName _
                       & " SET " & dirLineSch.Fn(DirectoryLine.Fields.Call_Appearance_Number, False) & "=@" & dirLineSch.Fn(DirectoryLine.Fields.Call_Appearance_Number, False) _
                       & " WHERE " & dirLineSch.Fn(DirectoryLine.Fields.GUID, False) & "=@" & dirLineSch.Fn(DirectoryLine.Fields.GUID, False)

            Using cmd As New SqlClient.SqlCommand(sSQL, conn)
                If conn.State <> ConnectionState.Open Then conn.Open()

                cmd.Parameters.AddWithValue("@" & dirLineSch.Fn(DirectoryLine.Fields.Call_Appearance_Number, False), value)
                cmd.Parameters.AddWithValue("@" & dirLineSch.Fn(DirectoryLine.Fields.GUID, False), dirLineGuid)

                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Overrides ReadOnly Property SkipThisConversion As Boolean
            Get
                Return False
            End Get
        End Property

    End Class


    ''' <summary>
    ''' For each set with more than one directory line, treats the line on the lowest button number
    ''' as primary and makes its properties row the template. A later line whose properties row is
    ''' met for the first time has that row's empty columns filled from the template. A line whose
    ''' properties row an earlier line of the set already used is pointed at a new copy of the
    ''' template.
    ''' </summary>
    Public Class ConvertDirectoryProperties
        Inherits BaseConvertData

        Private Const m_fldButtonNumber As String = "button_number"

        Private Const m_fldSetButtonGUID As String = "setbuttonguid"
        Private Const m_fldDirectoryLinePropertiesGUID As String = "directorylinepropertiesguid"
        Private Const m_fldDirectoryLineGUID As String = "directorylineguid"

        ''' <summary>
        ''' Assigned to the commands of the read and write helpers so they join the batch
        ''' transaction that RunConversion opens and replaces after each commit.
        ''' </summary>
        Private m_convertTransaction As SqlTransaction

        Private m_SetMainGuid As Guid
        Private m_sSetMainGUID As String

        Private m_PrimaryButtonNumber As Integer 'int indicating the button_number value
        Private m_PrimaryDirLinePropGuid As Guid 'Guid for the directorylineproperty.guid
        Private m_FirstNotNULLFld As Boolean

        'Copies of DataTables needed
        Private m_dtPrimary As DataTable

        'Want to set up a logging facility
        Private m_sLog As New LogWriter("C:\LOGS\" & Me.ConversionName & ".txt", True)

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName As String
            Get
                Return "Directory Properties"
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property NeededVersion As String
            Get
                Return "4.0.5.91"
            End Get
        End Property


        ''' <summary>
        ''' Runs in three stages. First it deletes unreferenced properties rows and reads all set
        ''' GUIDs outside any transaction. Then it opens a transaction and walks the sets,
        ''' committing and starting a new transaction after every 1000th set. haveOpenTransaction
        ''' records whether an insert or update ran since the last commit, and decides whether the
        ''' Catch rolls back and the Finally commits.
        ''' </summary>
        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim listOfSetMain As DataTable
            Dim targetTable As DataTable 'targetTable for the directoryLine
            Dim sourceTable As DataTable

            Dim dirLineSch As New DirectoryLine
            Dim dirLinePropsData As New DirectoryLineProperties

            Dim processedCount As Integer = 0

            Dim sourceTableSQLAdapter As SqlDataAdapter 'SQL adapter associated with the returned sourceData Table

            Dim haveOpenTransaction As Boolean = False

            Utilities.dbCreatorMessages.StartTime = Now

            Try
                Utilities.dbCreatorMessages.ShowTime = True

                Dim intRemovedCount As Integer = DeleteRoqueRecords(params.DBConnection)
                If intRemovedCount > 0 Then
                    Utilities.dbCreatorMessages.GeneralMessage = "DELETED " & intRemovedCount.ToString & " from the DirectoryLineProperties TABLE."
                Else
                    Utilities.dbCreatorMessages.GeneralMessage = " " & Me.ConversionName
                End If

                'get the list of GUIDs
                listOfSetMain = GetListOfSetMainGUID(params.DBConnection)
                ' Started only after the delete and the set list, so those two run outside it.
                ' From here on, each command on this connection must be given this transaction.
                m_convertTransaction = params.DBConnection.BeginTransaction

                For Each row As DataRow In listOfSetMain.Rows
                    processedCount += 1
                    Utilities.dbCreatorMessages.NumberOfRecordsProcessed = processedCount

                    m_SetMainGuid = row("GUID")

                    'get the records from the DirectoryLine Table a GUID
                    targetTable = GetDirectoryLineRecords(m_SetMainGuid, params.DBConnection)
                    'only work with the setMain records that have more than one directoryLine record
                    If targetTable.Rows.Count > 1 Then
                        'set the primary records
                        Dim primaryDirLineGuid As Guid = targetTable.Rows(0)(dirLineSch.Fn(DirectoryLine.Fields.GUID, False))
                        ' Row 0 is the line on the lowest button number, because the query sorts
                        ' by Button_Number. Its properties row becomes the template for the set.
                        Dim primaryPropGuid As Guid = targetTable.Rows(0)(dirLineSch.Fn(DirectoryLine.Fields.DirLinePropsGUID, False))

                        'provide a new instance of the SQLAdapters
                        sourceTableSQLAdapter = New SqlDataAdapter
                        ' A new adapter per fetch, because the adapter keeps the SELECT it filled
                        ' with. The command builder later derives its INSERT or UPDATE from that
                        ' SELECT.
                        sourceTable = GetDirLinePropRowAsTable(primaryPropGuid, params.DBConnection, sourceTableSQLAdapter)

                        'For each targetTable Row, determine if run Copy/Paste or an UPDATE

                        'Create a list<Guid> object to keep track of Added DirLineProp.GUIDs
                        Dim lstGuidTrack As New List(Of Guid)
                        ' Example: lines L1, L2, L3 with properties P1, P1, P2. L1 is primary, so
                        ' P1 is recorded and left alone. L2 finds P1 already recorded and gets a
                        ' new copy of P1. L3 records P2 and has P2's empty columns filled from P1.
                        For Each targetTableRow As DataRow In targetTable.Rows
                            Dim rowDirProperty As Guid = targetTableRow(dirLineSch.Fn(DirectoryLine.Fields.DirLinePropsGUID, False))
                            Dim rowDirLine As Guid = targetTableRow(dirLineSch.Fn(DirectoryLine.Fields.GUID, False))

                            'If not yet in the list of Added/Updated GUIDs then Update, otherwise Add and update DirLine
                            If Not lstGuidTrack.Contains(rowDirProperty) Then
                                lstGuidTrack.Add(rowDirProperty)
                                ' The primary line's own properties row is only recorded, never
                                ' filled from itself.
                                If primaryDirLineGuid <> rowDirLine Then
                                    sourceTableSQLAdapter = New SqlDataAdapter
                                    Dim rowToUpdate As DataTable = GetDirLinePropRowAsTable(rowDirProperty, params.DBConnection, sourceTableSQLAdapter)
                                    UpdateDirLinePropTable(params.DBConnection, sourceTable, rowToUpdate, sourceTableSQLAdapter)
                                    ' Set even when the fill found nothing to change, so the
                                    ' Finally still commits.
                                    haveOpenTransaction = True
                                End If

                            Else
                                'Create new Dir Line Properties record and point the Dir Line to it
                                Dim newDirLinePropGuid As Guid = InsertIntoDirLinePropTable(params.DBConnection, sourceTable, sourceTableSQLAdapter)
                                ' The copy just inserted is of the template row, not of the row
                                ' this line shared. Writing its GUID into the line detaches the
                                ' line from the shared row. The adapter passed in is whichever one
                                ' fetched last, which still selects from the same table.
                                UpdateDirLineTable(params.DBConnection, rowDirLine, newDirLinePropGuid)

                                haveOpenTransaction = True
                            End If

                        Next

                        lstGuidTrack.Clear()
                    End If

                    'Enforce a COMMIT every 1000 iterations
                    If processedCount Mod 1000 = 0 Then
                        ' processedCount counts every set, including those with a single line, so
                        ' commits fall on every 1000th set rather than every 1000 writes. Example:
                        ' with 2500 sets, commits happen after sets 1000 and 2000. The Finally
                        ' commits the last 500 if any write ran among them.
                        m_convertTransaction.Commit()
                        haveOpenTransaction = False
                        m_convertTransaction = params.DBConnection.BeginTransaction
                    End If

                Next
            Catch ex As Exception
                ' Only changes since the last batch commit are undone, and earlier batches stay
                ' committed. A failing rollback is swallowed so the original error is the one
                ' rethrown.
                If haveOpenTransaction Then
                    haveOpenTransaction = False
                    Try
                        m_convertTransaction.Rollback()
                    Catch
                    End Try
                End If
                Throw New Exception("Failed to convert", ex)
            Finally
                ' When the Try body throws, the Catch has already rolled back changes made since
                ' the last batch commit and cleared the flag, so nothing is committed here.
                If haveOpenTransaction Then m_convertTransaction.Commit()
                Utilities.dbCreatorMessages.EndTime = Now
            End Try
            ' Reached only when no exception escaped. The transaction here is the last one begun,
            ' already committed by the Finally if it held writes.
            m_convertTransaction.Dispose()
        End Sub

        ''' <summary>
        ''' Deletes each DirectoryLineProperties row whose GUID no directory line refers to and
        ''' returns the number deleted. It runs without a transaction, before the main one starts.
        ''' Under SQL NOT IN rules, a NULL among the referenced GUIDs makes the condition match no
        ''' row, so nothing is deleted in that case.
        ''' </summary>
        Private Function DeleteRoqueRecords(ByVal dbConn As SqlConnection) As Integer
            'Delete roque records in the DirectoryLineProperties Table
            Dim dirLinePropsData As New DirectoryLineProperties
            Dim dirLineData As New DirectoryLine
            Dim cmd As SqlCommand 'SQLCommand to DELETE records from Table
            Dim da As New SqlDataAdapter
            Dim sSql As String

            'DELETE FROM DirectoryLineProperties WHERE GUID NOT IN (select directorylinepropertiesguid from directoryline)
            sSql = "DELETE FROM " & dirLinePropsData.TableName
            sSql &= " WHERE " & dirLinePropsData.Fn(DirectoryLineProperties.Fields.GUID)
            sSql &= " NOT IN (select " & dirLineData.Fn(DirectoryLine.Fields.DirLinePropsGUID)
            sSql &= " from " & dirLineData.TableName & ")"

            Try
                cmd = New SqlCommand(sSql, dbConn)
                Return cmd.ExecuteNonQuery
            Catch ex As Exception
                Throw New Exception(String.Format("Failed to run ""template"" method"), ex)
            End Try
        End Function

        ''' <summary>
        ''' Points one directory line at a properties row by writing the new GUID into its
        ''' properties column, inside the batch transaction. Both GUIDs are embedded as quoted text.
        ''' </summary>
        Private Sub UpdateDirLineTable(ByVal dbConn As SqlConnection, ByVal DirLineGUID As Guid, ByVal newDirLinePropGuid As Guid)
            Dim affectedRows As Integer 'Returns the number of rows affected by the UPDATE SQL Statement

            Dim dirLineDataSchema As New DirectoryLine
            Dim sSql As String
            Dim cmd As SqlCommand

            sSql = "UPDATE " & dirLineDataSchema.TableName
            sSql &= " SET " & dirLineDataSchema.Fn(DirectoryLine.Fields.DirLinePropsGUID) & " = '" & newDirLinePropGuid.ToString & "'"
            sSql &= " WHERE " & dirLineDataSchema.Fn(DirectoryLine.Fields.GUID) & " = '" & DirLineGUID.ToString & "'"

            cmd = New SqlCommand
            cmd.Connection = dbConn
            cmd.CommandText = sSql
            cmd.Transaction = m_convertTransaction

            affectedRows = cmd.ExecuteNonQuery
        End Sub

        ''' <summary>
        ''' Adds a copy of the template row with a new GUID and returns that GUID for the caller to
        ''' link. Clone copies only the columns, and the new row takes every other column from the
        ''' template's first row. Because the row is in Added state, the adapter's Update sends an
        ''' INSERT generated by the command builder from the adapter's SELECT.
        ''' </summary>
        Private Function InsertIntoDirLinePropTable(ByVal dbConn As SqlConnection, ByVal dtPrimaryRecord As DataTable, ByRef dataAdapt As SqlDataAdapter) As Guid
            Dim targetTable As New DataTable
            Dim targetRow As DataRow
            Dim returnGuid As Guid 'Variable will hold the NEW Guid value

            ' Creating the builder registers it with the adapter. It uses the SELECT command's
            ' connection and transaction for the commands it generates, so the insert joins the
            ' batch transaction.
            Dim sqlBuilderobj As New SqlCommandBuilder(dataAdapt)

            'Clone the primary record being passed in
            targetTable = dtPrimaryRecord.Clone()

            Try
                'Add a new row to the targetTable
                targetRow = targetTable.NewRow()

                'build out targetRow
                For Each column As DataColumn In targetTable.Columns
                    ' The comparison is exact, so only a column named GUID as written receives the
                    ' fresh value.
                    If column.ColumnName <> "GUID" Then
                        targetRow(column.ColumnName) = dtPrimaryRecord.Rows(0)(column.ColumnName)
                    Else
                        returnGuid = Guid.NewGuid
                        targetRow("GUID") = returnGuid
                    End If
                Next

                'Now that the new targetRow is created, add to targetTable
                targetTable.Rows.Add(targetRow)

                'Update new row to the database
                dataAdapt.Update(targetTable)
            Catch ex As Exception
                m_sLog.WriteFile()
                Throw New Exception(String.Format("Failed to INSERT INTO ""DirectoryLineProperties"" TABLE."), ex)
            End Try

            Return returnGuid

        End Function

        ''' <summary>
        ''' Fills only the gaps of another properties row. For each template column, a DBNull in the
        ''' target is replaced by the template's non-null value, and values already set are kept.
        ''' Example: template A=1, B=NULL and target A=NULL, B=5 give target A=1, B=5. The target's
        ''' GUID matched the fetch, so it is never null and never overwritten.
        ''' </summary>
        Private Sub UpdateDirLinePropTable(ByVal dbConn As SqlConnection, ByVal dtPrimRec As DataTable, ByVal dtRowToUpdate As DataTable, ByRef dataAdapt As SqlDataAdapter)
            'Update function that should refresh the "secondary" record
            Dim targetTable As New DataTable
            Dim sqlBuilderobj As New SqlCommandBuilder(dataAdapt)

            Dim dirLinePropDS As New DirectoryLineProperties

            Dim shouldUpdate As Boolean = False

            Try
                For Each toBeUpdatedRow As DataRow In dtRowToUpdate.Rows
                    For Each col As DataColumn In dtPrimRec.Columns
                        ' Both tables come from the same SELECT * on one table, so each template
                        ' column also exists in the target.
                        If toBeUpdatedRow(col.ColumnName) Is System.DBNull.Value AndAlso Not dtPrimRec.Rows(0)(col.ColumnName) Is DBNull.Value Then
                            toBeUpdatedRow(col.ColumnName) = dtPrimRec.Rows(0)(col.ColumnName)
                            shouldUpdate = True
                        End If
                    Next
                Next

                ' With no changed column, no Update call is made, and the row stays untouched.
                If shouldUpdate Then
                    dataAdapt.Update(dtRowToUpdate)
                End If

            Catch ex As Exception
                m_sLog.WriteFile()
                Throw New Exception(String.Format("Failed to UPDATE ""DirectoryLineProperties"" TABLE."), ex)
            End Try
        End Sub

        ''' <summary>
        ''' Fetches the properties row with the given GUID, zero or one row, within the batch
        ''' transaction. It leaves that query as the adapter's SelectCommand so a SqlCommandBuilder
        ''' on the same adapter can later generate the INSERT or UPDATE for this table.
        ''' </summary>
        Private Function GetDirLinePropRowAsTable(ByVal DirLinePropsGUID As Guid, ByVal dbConn As SqlConnection, ByRef dataAdapt As SqlDataAdapter) As DataTable
            'This function will return the DirectoryLineProperties record for the given GUID

            'SELECT * FROM DirectoryLineProperties WHERE DirectoryLineProperties.GUID  = 'DirLinePropsGUID'

            Dim dirLinePropsData As New DirectoryLineProperties
            Dim returnTable As New DataTable
            Dim sSql As String

            'Build out Data Adapter SQLCommand Object
            sSql = "SELECT * FROM " & dirLinePropsData.TableName
            sSql &= " WHERE GUID = '" & DirLinePropsGUID.ToString & "'"

            Dim cmd As New SqlCommand(sSql, dbConn)

            Try
                cmd.Transaction = m_convertTransaction
                dataAdapt.SelectCommand = cmd
                dataAdapt.Fill(returnTable)

            Catch ex As Exception
                Throw New Exception(String.Format("Failed to run ""GetPrimaryPropertyRow"" method"), ex)
            End Try
            Return returnTable
        End Function

        ''' <summary>
        ''' Returns the full directory line rows reached through the set's buttons, sorted by button
        ''' number, which is what makes row 0 the primary line. Ties in button number come back in
        ''' no fixed order.
        ''' </summary>
        Private Function GetDirectoryLineRecords(ByVal SetMainGUID As Guid, ByVal dbConn As SqlConnection) As DataTable
            'Function will return the Directory Line records, based on the current SetMainGuid
            Dim dirLineData As New DirectoryLine
            Dim setButtonData As New SetButton
            Dim returnTable As New DataTable
            Dim da As New SqlDataAdapter

            'JOIN DirectoryLine ON SetButton.GUID - DirectoryLine.SetButtonGUID
            'WHERE SetButton.SetGUID = 'SetMainGuid'
            'order by SetButton.Button_Number

            Dim sSql As String
            'Select the DirectoryLines.*
            sSql = "SELECT " & dirLineData.TableName & ".*"
            sSql &= " FROM " & dirLineData.TableName
            sSql &= " JOIN " & setButtonData.TableName & " ON "
            sSql &= dirLineData.TableName & "." & dirLineData.Fn(DirectoryLine.Fields.SetButtonGUID) & " = "
            sSql &= setButtonData.TableName & "." & setButtonData.Fn(SetButton.Fields.GUID)

            sSql &= " WHERE " & setButtonData.TableName & "." & setButtonData.Fn(SetButton.Fields.SetGUID) & " ='" & SetMainGUID.ToString & "'"

            sSql &= " ORDER BY " & setButtonData.TableName & "." & setButtonData.Fn(SetButton.Fields.Button_Number)

            Dim cmd As New SqlCommand(sSql, dbConn)
            Try
                ' Attached because this runs while the batch transaction is pending on the
                ' connection.
                cmd.Transaction = m_convertTransaction
                da.SelectCommand = cmd
                da.Fill(returnTable)
            Catch ex As Exception
                Throw New Exception(String.Format("Failed to run ""GetDirectoryLineRecords"" method"), ex)
            End Try
            Return returnTable
        End Function

        ''' <summary>
        ''' Reads every SetMain GUID. RunConversion calls it before beginning the transaction, so on
        ''' a first run the field is still Nothing and the query runs outside any transaction.
        ''' </summary>
        Private Function GetListOfSetMainGUID(ByVal dbConn As SqlConnection) As DataTable
            'This function will return a datatable listing all the GUIDs
            Dim setMainData As New SetMain
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter
            Dim sSql As String
            sSql = "SELECT GUID FROM " & setMainData.TableName
            Dim cmd As New SqlClient.SqlCommand(sSql, dbConn)
            Try
                cmd.Transaction = m_convertTransaction
                da.SelectCommand = cmd
                da.Fill(dt)
            Catch ex As Exception
                Throw New Exception(String.Format("Failed to get ""GUIDs"" from SetMain table"), ex)
            End Try
            Return dt
        End Function
    End Class


    ''' <summary>
    ''' Trims leading and trailing spaces from every directory number in one set-based UPDATE,
    ''' outside any transaction. NULL numbers stay NULL, since LTRIM and RTRIM return NULL for NULL.
    ''' </summary>
    Public Class Convert4_0_5_NumberPlanListing_DirectoryNumberTrim
        Inherits BaseConvertData

        Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName As String
            Get
                Return "Directory Number Trimming"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion As String
            Get
                Return "4.0.5.201"
            End Get
        End Property
        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim planSch As New NumberPlanListing

            Using updateCmd As New SqlClient.SqlCommand("UPDATE " & planSch.TableName & " SET " & planSch.Fn(NumberPlanListing.Fields.Directory_Number) & " = LTRIM(RTRIM(" & planSch.Fn(NumberPlanListing.Fields.Directory_Number) & "))", params.DBConnection)
                If params.DBConnection.State <> ConnectionState.Open Then params.DBConnection.Open()

                'Very likely there is going to be a LOT of records that will be affected.
                'Increase the CommandTimeout to two hours
                updateCmd.CommandTimeout = (60 * 60) * 2

                ' The timeout set above is 7200 seconds, and the single statement covers the whole
                ' table at once.
                updateCmd.ExecuteNonQuery()

            End Using
        End Sub

        Public Overrides ReadOnly Property SkipThisConversion As Boolean
            Get
                Return False
            End Get
        End Property
    End Class


    Partial Public Class ConvertWorkFlow
        Inherits BaseConvertData

    End Class


End Class
End Namespace
