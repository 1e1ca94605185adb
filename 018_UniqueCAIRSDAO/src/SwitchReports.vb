' Stores raw switch report files and turns them into DataSets for display or for switch
' synchronisation. An upload replaces any earlier report with the same switch and name. A load
' gathers the report record together with its switch and that switch's software load. A parser is
' then chosen by switch type, and its log, error, cancel and progress events are forwarded to the
' sync log helpers. EWSD report requests bypass that route: RemoteDN and SetDevice come from their
' pre-parsed tables, and other EWSD names are parsed from the stored bytes.
Option Strict On
Option Explicit On 

Imports Unique.Utilities.Str
Imports Unique.Utilities
Imports Unique.UtilityBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Search
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Constants

Imports System.Data.Common


Public Class SwitchReports

    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Ties the base class to the SwitchReports action set, schema and displays.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        Dim lSettings As New DAOBaseHelper(New Actions.SwitchReports, "Switch Reports")
        lSettings.SourceSchema = New Schema.SwitchReports


        lSettings.Displays.InsertUpdate = "SwitchReports.InsertUpdate"
        lSettings.Displays.List = "SwitchReports.List"
        Return lSettings
    End Function

    ''' <summary>
    ''' Handles two custom action keys, for uploading a file and for fetching a report DataSet.
    ''' Every other key goes to the base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchReports.UPDATE.SEND_FILE_FROM_WOPR"
                Do_ReceiveFileFromWopr(p_modelState)
            Case "SwitchReports.UPDATE.GET_REPORT_DATASET"
                Do_GetReportDataset(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' A specific record GUID takes precedence. Without one, the report is found by SwitchGUID and
    ''' SyncType instead.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        If DoSelectByRecord(p_modelState) Then Return
        DoSelectBySwitchAndType(p_modelState)
    End Sub

    Private Function DoSelectByRecord(ByVal p_modelState As ModelState) As Boolean
        Dim recordGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
        ' An empty GUID means no particular record was asked for, so False sends the caller to the
        ' switch-and-type lookup.
        If recordGuid = Guid.Empty Then Return False
        p_modelState.HashTable.Item("DTOSingle") = LoadSwitchReport(recordGuid)
        Return True
    End Function

    ''' <summary>
    ''' Loads the switch report
    ''' </summary>
    ''' <param name="recordGuid">The report guid.</param>
    ''' <returns>The switch report data</returns>
    Private Function LoadSwitchReport(ByVal recordGuid As Guid) As CAIRS.Common.Helpers.SwitchSync.Parser.SwitchReportData
        ' The order is required. The report supplies SwitchGUID, and the switch supplies
        ' SoftwareLoadGUID for the last load.
        Dim data As New Unique.CAIRS.Common.Helpers.SwitchSync.Parser.SwitchReportData
        data.Report = LoadSwitchReport_GetReport(recordGuid)
        data.Switch = LoadSwitchDTO(data.Report.SwitchGUID)
        data.SoftwareLoad = LoadSoftwareLoad(data.Switch.SoftwareLoadGUID)
        Return data
    End Function

    Private Function LoadSwitchReport_GetReport(ByVal recordGuid As Guid) As DTO.Table.SwitchReports.DTOBasic
        Using loader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchReports.DTOBasic)
            Return loader.ForceLoadDataByGuid(recordGuid)
        End Using
    End Function

    ''' <summary>
    ''' SyncType is converted to a nullable integer. A missing or unconvertible value reaches the
    ''' loader as Nothing, and the loader rejects it.
    ''' </summary>
    Private Sub DoSelectBySwitchAndType(ByVal p_modelState As Utilities.ModelState)
        Dim switchGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("SwitchGUID"))
        Dim syncAction = ConvHelper.TryInteger(p_modelState.HashTable.Item("SyncType"))
        Dim switchReportData = LoadSwitchReport(switchGuid, syncAction)
        p_modelState.HashTable.Item("DTOSingle") = switchReportData
    End Sub

    ''' <summary>
    ''' Loads the switch report
    ''' </summary>
    ''' <param name="switchGuid">The switch guid.</param>
    ''' <returns>The switch report data</returns>
    Private Function LoadSwitchReport(ByVal switchGuid As Guid, ByVal syncAction As Integer?) As Common.Helpers.SwitchSync.Parser.SwitchReportData
        ' Here the switch GUID comes from the caller, so the switch is loaded directly and not
        ' through the report record.
        Dim data As New Unique.CAIRS.Common.Helpers.SwitchSync.Parser.SwitchReportData
        data.Report = LoadSwitchReport_GetReport(switchGuid, syncAction)
        data.Switch = LoadSwitchDTO(switchGuid)
        data.SoftwareLoad = LoadSoftwareLoad(data.Switch.SoftwareLoadGUID)
        Return data
    End Function

    Private Function LoadSwitchReport_GetReport(ByVal switchGuid As Guid, ByVal syncAction As Integer?) As DTO.Table.SwitchReports.DTOBasic
        ' The sync action number is matched against ReportName as text. For example, syncAction 3
        ' looks for ReportName "3" on that switch.
        If syncAction Is Nothing Then Throw New ApplicationException("Sync Action is required.")

        Dim schema As New DTO.Table.SwitchReports.SchemaName
        Dim args = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        args.SearchGroup.AddItemToSearch(New Search.Item(schema.FnSwitchGUID, "=", switchGuid, DbType.Guid))
        args.SearchGroup.AddItemToSearch(New Search.Item(schema.FnReportName, "=", CStr(syncAction.Value), DbType.String))
        Using loader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.SwitchReports.DTOBasic)(args)
            Dim data = loader.LoadAll
            ' Zero matches raise an informational message. With several matches, the first row
            ' LoadAll returns is used.
            If Not data.Any Then Throw New CoreBase.Exceptions.InformationMessageException("There are no switch reports available for the selected switch.")
            Return data.First
        End Using
    End Function

    Private Function LoadSwitchDTO(ByVal switchGuid As Guid) As DTO.Table.Switch.DTOBasic
        Using loader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.Switch.DTOBasic)
            Return loader.ForceLoadDataByGuid(switchGuid)
        End Using
    End Function

    Private Function LoadSoftwareLoad(ByVal softwareLoadGuid As Guid) As DTO.Table.SwitchSoftwareLoad.DTOBasic
        Using loader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchSoftwareLoad.DTOBasic)
            Return loader.ForceLoadDataByGuid(softwareLoadGuid)
        End Using
    End Function


    ''' <summary>
    ''' Gets the report data.
    ''' </summary>
    ''' <param name="args">The arguments.</param>
    Friend Sub Do_GetReportTable(ByVal args As SwitchSyncArgs)
        ' The timer stops in Finally, so the elapsed time is recorded even when loading or parsing
        ' throws.
        args.Performance.StartTimer("Get Report Data and Parse")
        Try
            Dim switchType = CType(args.SwitchType, DTO.Table.Switch.SwitchType)
            ' ReportType is passed as an Integer and becomes the ReportName criterion in the
            ' loader above.
            Dim data = LoadSwitchReport(args.SwitchGuid, CType(args.ReportType, Integer))

            Dim parser As Common.Helpers.SwitchSync.Parser.IReportParser = GetSwitchReportParser(switchType)
            ' Handlers are attached to a fresh parser on each call, so its events reach this
            ' instance's logging, cancellation and progress methods.
            AddHandler parser.UpdateSyncLogRequested, AddressOf ParserUpdateSyncLogRequested
            AddHandler parser.SyncLogError, AddressOf ParserSyncLogError
            AddHandler parser.CancelCheck, AddressOf ParserCancelCheck
            AddHandler parser.SyncProgressUpdate, AddressOf ParserProgressUpdate
            Dim syncLog As New SwitchSyncLog
            ' The sync log GUID travels with the report data, and the log lines written around
            ' Parse use it as well.
            data.SyncLogGuid = args.SyncLogGuid

            syncLog.UpdateSyncDetails(data.SyncLogGuid, "Beginning raw file parsing")

            args.ReportData = parser.Parse(data)
            syncLog.UpdateSyncDetails(data.SyncLogGuid, "Parsing of raw file complete")

            ' A Nothing result fails the sync, even though "Parsing of raw file complete" has
            ' already been logged.
            If args.ReportData Is Nothing Then
                Throw New NullReferenceException("Unable to locate an existing report to sync")
            End If
        Finally
            args.Performance.StopTimer("Get Report Data and Parse")
        End Try
    End Sub

    ''' <summary>
    ''' CS2000 and CS2100 share one parser, and HiPath has its own. Every other type is resolved by
    ''' the common parser factory.
    ''' </summary>
    Private Function GetSwitchReportParser(switchType As DTO.Table.Switch.SwitchType) As CAIRS.Common.Helpers.SwitchSync.Parser.IReportParser
        Select Case switchType
            Case DTO.Table.Switch.SwitchType.CS2000, DTO.Table.Switch.SwitchType.CS2100
                Return New SwitchReportParser.CS2100
            Case DTO.Table.Switch.SwitchType.HiPath
                Return New SwitchReportParser.HiPath
            Case Else
                Return CAIRS.Common.Helpers.SwitchSync.Parser.Factory.GetSwitchReportParser(switchType)
        End Select
    End Function

    ''' <summary>
    ''' Any failure writing the log line is swallowed, so a logging problem never interrupts
    ''' parsing.
    ''' </summary>
    Private Sub ParserUpdateSyncLogRequested(ByVal sender As Object, ByVal e As CAIRS.Common.Helpers.SwitchSync.Parser.ParserUpdateSyncLogRequestedEventArgs)
        Dim log As New SwitchSyncLog
        Try
            log.UpdateSyncDetails(e.SyncLogGuid, e.Text)
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    Private Sub ParserSyncLogError(ByVal sender As Object, ByVal e As CAIRS.Common.Helpers.SwitchSync.Parser.ParserErrorEventArgs)
        Dim log As New SwitchSyncLog
        Try
            log.UpdateSyncDetails(e.SyncLogGuid, e.ToString)
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The helper is called first with the sync log GUID. Whenever it returns normally,
    ''' ShouldCancel is set to False.
    ''' </summary>
    Private Sub ParserCancelCheck(sender As Object, e As CAIRS.Common.Helpers.SwitchSync.Parser.SyncCancelCheckEventArgs)
        CESSwitchSyncHelper.ThrowErrorIfSyncCancelled(e.SyncLogGuid)
        e.ShouldCancel = False
    End Sub

    Private Sub ParserProgressUpdate(sender As Object, e As CAIRS.Common.Helpers.SwitchSync.Parser.ParserProgressEventArgs)
        ' Passes the parser's position and total to the sync helper's major-process progress for
        ' this sync log.
        CESSwitchSyncHelper.IncrementMajorProcess(e.SyncLogGuid, e.Position, e.Total)
    End Sub

#Region "GetReportDataset"
    ''' <summary>
    ''' Returns a report in a dataset
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_GetReportDataset(ByVal p_modelState As ModelState)
        ' The switch type is looked up from the switch GUID and decides the route. EWSD requires a
        ' "ReportName" entry, and every other type is parsed through Do_GetReportTable.
        Dim modelHelper As New SwitchSyncModelHelper(p_modelState)
        Dim tmpArgs As New SwitchSyncArgs
        tmpArgs.SwitchGuid = modelHelper.SwitchGUID
        tmpArgs.ReportType = modelHelper.SwitchSyncReportType
        tmpArgs.SwitchType = Switch.DoGetSwitchType(tmpArgs.SwitchGuid)
        If tmpArgs.SwitchType = DTO.Table.Switch.SwitchType.EWSD Then
            If p_modelState.HashTable.Contains("ReportName") = False Then
                Throw New UniqueException("A report name is required to retrieve a switch report.")
            End If
            Dim reportName As String = p_modelState.HashTable.Item("ReportName").ToString
            Dim ds As DataSet
            ' RemoteDN and SetDevice reports are read from their own pre-parsed tables. Any other
            ' EWSD name is parsed from the stored raw bytes.
            If reportName = Common.SwitchReports.SwitchReportNames.EWSD_Parsed_RemoteDN.ToString Then
                'bug22924 -get remoteDn report data
                ds = GetParasedRemoteDNReportData(reportName, tmpArgs.SwitchGuid)

            ElseIf reportName = Common.SwitchReports.SwitchReportNames.EWSD_Parsed_SetDevice.ToString Then
                ds = GetParasedSetDeviceReportData(reportName, tmpArgs.SwitchGuid)

            Else
                ds = GetReportData(reportName, tmpArgs.SwitchGuid)
            End If
            p_modelState.HashTable.Add("DataSet", ds)
        Else
            Do_GetReportTable(tmpArgs)
            ' The parsed table is wrapped in a new DataSet so both routes hand back the same
            ' "DataSet" entry.
            Dim ds As New DataSet
            ds.Tables.Add(tmpArgs.ReportData)
            p_modelState.HashTable.Add("DataSet", ds)
        End If


    End Sub

#End Region

#Region " Retrieve parsed and formatted report "

    ''' <summary>
    ''' Finds the stored report for a switch and name, then parses it. With no matching row the
    ''' result is Nothing, and a non-EWSD name throws.
    ''' </summary>
    Public Function GetReportData(ByVal reportName As String, ByVal switchGuid As System.Guid) As DataSet
        Dim DAO As New DAOHelper
        Dim iSchemas As New Schema.SwitchReports

        Dim lConn As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        lConn.Dispose()
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)

        Dim ds As New DataSet
        Dim reportTxt As Byte() = Nothing
        Dim reportSize As Integer
        Dim memStream As System.IO.MemoryStream
        Dim tmpDataSet As DataSet = Nothing

        sqlCommand.AddRawSQLText("Select * FROM [" & iSchemas.TableName & "]")
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(iSchemas.Fn(Schema.SwitchReports.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
        sqlCommand.AddRawSQLText(" AND ")
        sqlCommand.AddSQLExpression(iSchemas.Fn(Schema.SwitchReports.Fields.Report_Name), "=", reportName, DbType.String)
        ds = DAO.DB.ExecuteDataSet(sqlCommand.BuildDbCommand)

        If ds.Tables.Count > 0 Then
            If ds.Tables(0).Rows.Count > 0 Then
                reportTxt = DirectCast(ds.Tables(0).Rows(0).Item(iSchemas.Fn(Schema.SwitchReports.Fields.Report_Data)), Byte())
                reportSize = CInt(ds.Tables(0).Rows(0).Item(iSchemas.Fn(Schema.SwitchReports.Fields.Report_Data_Size)))

                ' The stream covers only the first Report_Data_Size bytes of the blob. If the
                ' recorded size exceeds the array length, the MemoryStream constructor throws.
                Dim ms As IO.MemoryStream = New IO.MemoryStream(reportTxt, 0, reportSize)


                ' InStr is 1-based and returns 0 when the text is not found, so only names
                ' containing "EWSD_" are parsed.
                If InStr(reportName, "EWSD_") > 0 Then

                    Select Case reportName
                        Case Else

                            Dim tmpEWSD As SwitchReportParser.EWSD = Nothing
                            tmpEWSD = New SwitchReportParser.EWSD(ms)

                            If tmpEWSD IsNot Nothing Then
                                ' The EWSD parser receives the report enum derived from the name,
                                ' the switch GUID, and DoSelectWithoutDisplay as a callback.
                                tmpDataSet = tmpEWSD.StartParsing(Common.SwitchReports.GetReportNameEnum(reportName), switchGuid, AddressOf DoSelectWithoutDisplay)
                            End If

                    End Select
                Else

                    Throw New UniqueException("Parsing for report: " & reportName & " not completed yet.")
                End If

            End If
        End If

        Return tmpDataSet
    End Function
    ''Bug 22924,22925
    ''To get the remotedn data
    Public Function GetParasedRemoteDNReportData(ByVal reportName As String, ByVal switchGuid As System.Guid) As DataSet
        Dim DAO As New DAOHelper
        Dim iSchemas As New Schema.SwitchReports_EWSD_RemoteDN

        Dim lConn As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)

        Dim ds As New DataSet
        Dim tmpDataSet As DataSet = Nothing

        sqlCommand.AddRawSQLText("Select * FROM " & iSchemas.TableName)
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(iSchemas.Fn(Schema.SwitchReports_EWSD_RemoteDN.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)

        ds = DAO.DB.ExecuteDataSet(sqlCommand.BuildDbCommand)

        If ds.Tables(0).Rows.Count > 0 Then
            ' SwitchGUID is removed from the result so the report shows only the parsed columns.
            ds.Tables(0).Columns.Remove("SwitchGUID")
            tmpDataSet = ds
        End If

        Return tmpDataSet
    End Function
    ''Bug 20441
    ''Get the set device parsed data
    Public Function GetParasedSetDeviceReportData(ByVal reportName As String, ByVal switchGuid As System.Guid) As DataSet
        Dim DAO As New DAOHelper
        Dim iSchemas As New Schema.SwitchReports_EWSD_SetDevice

        Dim lConn As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)

        Dim ds As New DataSet
        Dim tmpDataSet As DataSet = Nothing


        sqlCommand.AddRawSQLText("Select * FROM " & iSchemas.TableName)
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(iSchemas.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)

        ds = DAO.DB.ExecuteDataSet(sqlCommand.BuildDbCommand)

        If ds.Tables(0).Rows.Count > 0 Then

            ds.Tables(0).Columns.Remove("SwitchGUID")

            tmpDataSet = ds
        End If

        Return tmpDataSet
    End Function
#End Region

    ''' <summary>
    ''' Expects "FileBytes", "ReportName" and "SwitchGUID" in the hashtable. The stored size is the
    ''' full length of the byte array.
    ''' </summary>
    Private Sub Do_ReceiveFileFromWopr(ByVal p_modState As ModelState)

        Dim FileBytes As Byte()
        FileBytes = DirectCast(p_modState.HashTable.Item("FileBytes"), Byte())

        InsertSwitchReport(FileBytes, FileBytes.Length, p_modState.HashTable.Item("ReportName").ToString, CType(p_modState.HashTable.Item("SwitchGUID"), Guid))

    End Sub

    ''' <summary>
    ''' Earlier reports with the same switch and name are deleted first, so a repeat upload replaces
    ''' the report and does not add a second copy.
    ''' </summary>
    Private Sub InsertSwitchReport(ByVal reportData As Byte(), ByVal reportSize As Integer, ByVal reportName As String, ByVal switchGuid As Guid)
        Dim lDAO As New DAOHelper

        Dim lSchema As New Schema.SwitchReports
        Dim lConn As System.Data.Common.DbConnection = lDAO.DB.CreateConnection
        lConn.Dispose()
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(lDAO)

        InsertSwitchReport_RemoveExistingReports(switchGuid, reportName)

        ' Table and column names are concatenated from the schema. All five values are bound as
        ' typed parameters, and each row gets a new GUID.
        sqlCommand.AddRawSQLText("INSERT INTO [" & lSchema.TableName & "]")
        sqlCommand.AddRawSQLText("(" & lSchema.Fn(Schema.SwitchReports.Fields.GUID) & "," & lSchema.Fn(Schema.SwitchReports.Fields.Report_Data) & ",")
        sqlCommand.AddRawSQLText(lSchema.Fn(Schema.SwitchReports.Fields.Report_Data_Size) & ",")
        sqlCommand.AddRawSQLText(lSchema.Fn(Schema.SwitchReports.Fields.Report_Name) & ",")
        sqlCommand.AddRawSQLText(lSchema.Fn(Schema.SwitchReports.Fields.SwitchGUID) & ")")
        sqlCommand.AddRawSQLText(" Values(")
        sqlCommand.AddSQLParameter(lSchema.Fn(Schema.SwitchReports.Fields.GUID), Guid.NewGuid, DbType.Guid)
        sqlCommand.AddRawSQLText(",")
        sqlCommand.AddSQLParameter(lSchema.Fn(Schema.SwitchReports.Fields.Report_Data), reportData, DbType.Binary)
        sqlCommand.AddRawSQLText(",")
        sqlCommand.AddSQLParameter(lSchema.Fn(Schema.SwitchReports.Fields.Report_Data_Size), reportSize, DbType.Int32)
        sqlCommand.AddRawSQLText(",")
        sqlCommand.AddSQLParameter(lSchema.Fn(Schema.SwitchReports.Fields.Report_Name), reportName, DbType.String)
        sqlCommand.AddRawSQLText(",")
        sqlCommand.AddSQLParameter(lSchema.Fn(Schema.SwitchReports.Fields.SwitchGUID), switchGuid, DbType.Guid)
        sqlCommand.AddRawSQLText(")")
        lDAO.DB.ExecuteNonQuery(sqlCommand.BuildDbCommand)


    End Sub

    ''' <summary>
    ''' Deletes every row for the switch and report name. When nothing matches, no error is raised.
    ''' </summary>
    Private Sub InsertSwitchReport_RemoveExistingReports(ByVal switchGuid As Guid, ByVal reportName As String)
        Dim lDAO As New DAOHelper

        Dim lSchema As New Schema.SwitchReports
        Dim lConn As System.Data.Common.DbConnection = lDAO.DB.CreateConnection
        lConn.Dispose()
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(lDAO)

        sqlCommand.AddRawSQLText("DELETE FROM [" & lSchema.TableName & "]")
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(lSchema.Fn(Schema.SwitchReports.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
        sqlCommand.AddRawSQLText(" AND ")
        sqlCommand.AddSQLExpression(lSchema.Fn(Schema.SwitchReports.Fields.Report_Name), "=", reportName, DbType.String)
        lDAO.DB.ExecuteNonQuery(sqlCommand.BuildDbCommand)

    End Sub

End Class
