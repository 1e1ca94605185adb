' Serves directory-number lookups by taking a ModelState whose ActionKey chooses either a list or
' a next-available search. The list routines read Site_GUID, SwitchGUID, NumberPlanGroupGuid and
' an optional GUID from the model state's HashTable. They build an AND search group through
' GetSearchGroup, add status or record filters, and store the resulting DataSet under the DataSet
' key. The next-available routines instead build raw SQL with DAOCommandBuilder, choose the
' regular or VoIp view from a system setting, and copy at most one row into a table shaped by the
' schema. The HashTable carries both the inputs and the result back to the caller.
Imports Unique.CAIRS.DAO
Namespace Global.Unique.CAIRS.DAO
    Partial Public Class DirectoryNumberLookup
        Inherits DAOBase
        ''' <summary>
        ''' The base class is configured by the shared Settings function, which is evaluated before
        ''' the base constructor runs, so each instance gets a freshly built DAOBaseHelper.
        ''' </summary>
        Public Sub New()
            MyBase.New(Settings)
        End Sub

        ''' <summary>
        ''' Builds the configuration for the base class: the Common action object and name, the
        ''' display used for both list and insert/update, and SiteDigits as the default sort column.
        ''' </summary>
        Private Shared Function Settings() As DAOBaseHelper
            Dim _Settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.DirectoryNumberLookup, "DirectoryNumberLookup")
            _Settings.Displays.List = "DirectoryNumberLookup.List"
            ' Insert/update uses the same display name as the list.
            _Settings.Displays.InsertUpdate = "DirectoryNumberLookup.List"
            _Settings.PrimarySortField = Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteDigits.ToString

            Return _Settings
        End Function

        ''' <summary>
        ''' Each known key maps to one private routine, and an unrecognised key is handed to DAOBase
        ''' unchanged, so adding a key here shadows any base handling of the same string.
        ''' </summary>
        Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
            Select Case p_modelState.ActionKey
                Case "DirectoryNumberLookup.LIST.All"
                    Do_ListAllBySiteAndSwitch(p_modelState)
                Case "DirectoryNumberLookup.LIST.Assigned"
                    Do_ListAssignedBySiteAndSwitch(p_modelState)
                Case "DirectoryNumberLookup.LIST.Unassigned"
                    Do_ListAvailableBySiteAndSwitch(p_modelState)
                Case "DirectoryNumberLookup.LIST.NextAvailable"
                    Do_NextAvailable(p_modelState)
                Case "DirectoryNumberLookup.LIST.SearchTemplate"
                    DoListSearchTemplate(p_modelState)
                Case "DirectoryNumberLookup.LIST.AllForNumberPlan"
                    Do_GetNumbersWithVoIpAssignmentsForNumberPlanList(p_modelState)
                Case Else
                    MyBase.ManageCustomActionKey(p_modelState)
            End Select
        End Sub

        ''' <summary>
        ''' The search template key reuses the base insert-begin step rather than running a list
        ''' query.
        ''' </summary>
        Private Sub DoListSearchTemplate(p_modelState As Utilities.ModelState)
            MyBase.DoInsertBegin(p_modelState)
        End Sub

        ''' <summary>
        ''' Lists every number for a switch and number plan. Whether the switch is VoIp decides
        ''' three things: whether Site_GUID is required, whether the site filter is applied, and the
        ''' name given to the result table.
        ''' </summary>
        Private Sub Do_ListAllBySiteAndSwitch(ByVal modState As Utilities.ModelState)

            Dim ds As DataSet
            Dim siteGuid As Guid
            Dim switchGuid As Guid
            Dim groupGuid As Guid
            Dim recordGuid As Guid
            Dim IsVoIp As Boolean = False
            ' SwitchType is compared by Equals against the SoftSwitch and Embedded values; any
            ' other value, or a missing SwitchType key, leaves the switch treated as non-VoIp.
            If modState.HashTable.Contains("SwitchType") _
                            AndAlso (modState.HashTable("SwitchType").Equals(Unique.DTO.Table.Switch.SwitchType.SoftSwitch) OrElse
                                modState.HashTable("SwitchType").Equals(Unique.DTO.Table.Switch.SwitchType.Embedded)) Then
                IsVoIp = True
            End If

            ' Site is mandatory only for non-VoIp switches, because a VoIp lookup does not filter
            ' by site.
            If Not modState.HashTable.Contains("Site_GUID") And Not IsVoIp Then
                Throw New ArgumentNullException("SiteGuid is a required field")
            End If

            If Not modState.HashTable.Contains("SwitchGUID") Then
                Throw New ArgumentNullException("SwitchGUID is a required field")
            End If

            If Not modState.HashTable.Contains("NumberPlanGroupGuid") Then
                Throw New ArgumentNullException("NumberPlanGroupGuid is a required field")
            End If

            If Not IsVoIp Then
                siteGuid = CType(modState.HashTable("Site_GUID"), Guid)
            Else
                'If its VoIp the value doesn't matter as we won't filter it on site.
                siteGuid = Guid.Empty
            End If

            switchGuid = CType(modState.HashTable("SwitchGUID"), Guid)
            groupGuid = CType(modState.HashTable("NumberPlanGroupGuid"), Guid)

            ' GUID is optional; when it is present, it narrows the list to a single directory
            ' line.
            If modState.HashTable.Contains("GUID") Then
                recordGuid = CType(modState.HashTable("GUID"), Guid)
            End If

            ' With siteGuid left as Guid.Empty for VoIp, GetSearchGroup omits the site condition,
            ' so a soft switch lookup filters only on switch and number plan.
            Dim srchGrp As Utilities.Search.Group = GetSearchGroup(siteGuid, switchGuid, groupGuid)

            If modState.HashTable.Contains("GUID") Then
                srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID.ToString, "=", recordGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            ' The incoming SearchText is copied to the SearchController_SearchText key, and the
            ' SearchText entry itself is left as it was.
            If modState.HashTable.Contains("SearchText") Then
                modState.HashTable("SearchController_SearchText") = modState.HashTable("SearchText")
            End If

            ' The VoIp display is used either for VoIp switches or, when
            ' VoIp_Switches_Share_Number_Plan_Listings is on, for every switch; the setting
            ' defaults to False when absent.
            If IsVoIp OrElse Framework.SystemSetting.LoadStandard.GetBoolean("VoIp_Switches_Share_Number_Plan_Listings", False) Then 'CAI-183 
                ds = DoList_WithSearch(modState, srchGrp, "DirectoryNumberLookup.List. ListForVoip")
            Else
                ds = DoList_WithSearch(modState, srchGrp)
            End If

            ' The table name follows only IsVoIp, not the setting, so a non-VoIp switch listed
            ' through the VoIp display still gets the name DirectoryNumberBySwitchAndSite.
            If Not IsVoIp Then
                ds.Tables(0).TableName = "DirectoryNumberBySwitchAndSite"
            Else
                ds.Tables(0).TableName = "DirectoryNumberBySwitchForVoIp"
            End If

            ' Add, unlike the indexer assignment used in the next-available routines, expects that
            ' no DataSet entry is present yet.
            modState.HashTable.Add("DataSet", ds)

        End Sub
        ''' <summary>
        ''' Lists numbers for the number plan through the NumberPlanForVoipAndTdm display; the
        ''' dispatcher discards the return value.
        ''' </summary>
        Private Function Do_GetNumbersWithVoIpAssignmentsForNumberPlanList(ms As Utilities.ModelState) As DataSet
            Me.DoList(ms, New Common.Display.Keys.NumberPlanForVoipAndTdm.DisplayList, True)
        End Function
        ''' <summary>
        ''' Lists only numbers whose Status is Unassigned. Unlike the all-numbers list, Site_GUID is
        ''' required for every switch type, and the site filter is applied whenever the value is not
        ''' empty.
        ''' </summary>
        Private Sub Do_ListAvailableBySiteAndSwitch(ByVal modState As Utilities.ModelState)
            Dim srchGrp As Utilities.Search.Group
            Dim siteGuid As Guid
            Dim switchGuid As Guid
            Dim groupGuid As Guid
            Dim recordGuid As Guid


            If Not modState.HashTable.Contains("Site_GUID") Then
                Throw New ArgumentNullException("SiteGuid is a required field")
            End If

            If Not modState.HashTable.Contains("SwitchGUID") Then
                Throw New ArgumentNullException("SwitchGUID is a required field")
            End If

            If Not modState.HashTable.Contains("NumberPlanGroupGuid") Then
                Throw New ArgumentNullException("NumberPlanGroupGuid is a required field")
            End If

            siteGuid = CType(modState.HashTable("Site_GUID"), Guid)
            switchGuid = CType(modState.HashTable("SwitchGUID"), Guid)
            groupGuid = CType(modState.HashTable("NumberPlanGroupGuid"), Guid)

            If modState.HashTable.Contains("GUID") Then
                recordGuid = CType(modState.HashTable("GUID"), Guid)
            End If

            srchGrp = GetSearchGroup(siteGuid, switchGuid, groupGuid)

            'ONLY UnReserved numbers.
            srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Status.ToString, "=", "Unassigned", DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))

            ' Here the record filter is skipped when GUID is present but equals Guid.Empty,
            ' whereas the other two lists add it whenever the key exists.
            If recordGuid <> Guid.Empty Then
                srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID.ToString, "=", recordGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            ' Uses the ListUnreserved display with results ordered by Directory_Number, so numbers
            ' come back in ascending order.
            Dim ds As DataSet = DoList_WithSearch(modState, srchGrp, "DirectoryNumberLookup.List.ListUnreserved", " ORDER BY " & Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.Directory_Number.ToString)
            ' Named to match the all-numbers list for non-VoIp switches.
            ds.Tables(0).TableName = "DirectoryNumberBySwitchAndSite"

            modState.HashTable.Add("DataSet", ds)

        End Sub
        ''' <summary>
        ''' Lists only numbers whose Status is Assigned and requires the same keys as the unassigned
        ''' list. It uses the default display and does not rename the result table.
        ''' </summary>
        Private Sub Do_ListAssignedBySiteAndSwitch(ByVal modState As Utilities.ModelState)
            Dim srchGrp As Utilities.Search.Group
            Dim siteGuid As Guid
            Dim switchGuid As Guid
            Dim groupGuid As Guid
            Dim recordGuid As Guid

            If Not modState.HashTable.Contains("Site_GUID") Then
                Throw New ArgumentNullException("SiteGuid is a required field")
            End If

            If Not modState.HashTable.Contains("SwitchGUID") Then
                Throw New ArgumentNullException("SwitchGUID is a required field")
            End If

            If Not modState.HashTable.Contains("NumberPlanGroupGuid") Then
                Throw New ArgumentNullException("NumberPlanGroupGuid is a required field")
            End If

            siteGuid = CType(modState.HashTable("Site_GUID"), Guid)
            switchGuid = CType(modState.HashTable("SwitchGUID"), Guid)
            groupGuid = CType(modState.HashTable("NumberPlanGroupGuid"), Guid)

            If modState.HashTable.Contains("GUID") Then
                recordGuid = CType(modState.HashTable("GUID"), Guid)
            End If

            srchGrp = GetSearchGroup(siteGuid, switchGuid, groupGuid)

            'ONLY Reserved numbers.
            srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Status.ToString, "=", "Assigned", DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))

            ' The raw HashTable value is passed here, not the converted recordGuid.
            If modState.HashTable.Contains("GUID") Then
                srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID.ToString, "=", modState.HashTable("GUID"), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            Dim ds As DataSet = DoList_WithSearch(modState, srchGrp)

            modState.HashTable.Add("DataSet", ds)
        End Sub
        ''' <summary>
        ''' The same VoIp_Switches_Share_Number_Plan_Listings setting used by the all-numbers list
        ''' picks which view supplies the next free number; the switch type plays no part here.
        ''' </summary>
        Private Sub Do_NextAvailable(modState As Utilities.ModelState)
            If Framework.SystemSetting.LoadStandard.GetBoolean("VoIp_Switches_Share_Number_Plan_Listings", False) Then 'CAI-183 
                Do_NextAvailableWithVoIp(modState)
            Else
                Do_NextAvailableRegular(modState)
            End If
        End Sub
        ''' <summary>
        ''' Returns at most one free number for the site, switch and number plan. The output DataSet
        ''' is built from the view schema and stored before the query runs, so when no number
        ''' qualifies the caller still receives a correctly shaped, empty table.
        ''' </summary>
        Private Sub Do_NextAvailableRegular(ByVal modState As Utilities.ModelState)

            Dim dt As Common.Schema.View.DirNumAvailableBySwitchAndSite = New Common.Schema.View.DirNumAvailableBySwitchAndSite
            Dim ds As DataSet = Common.Schema.Utility.GetDatasetFromSchema(dt, False, False)

            Dim resultTable As DataTable = ds.Tables(0)
            resultTable.TableName = "DirectoryNumberBySwitchAndSite"
            modState.HashTable("DataSet") = ds

            ' The helper is constructed with three Nothing arguments and is used here only for its
            ' DB and for the command builder.
            Dim helper As New DAO.DAOHelper(Nothing, Nothing, Nothing)
            Dim localDs As DataSet = New DataSet
            Dim cmd As System.Data.Common.DbCommand = GetNextAvailableCmd(helper, modState, dt)
            ' The query result replaces the New DataSet assigned above.
            localDs = helper.DB.ExecuteDataSet(cmd)

            ' Only the first row is copied, by ItemArray, so the columns of SELECT * must line up
            ' in order with the schema table's columns. AcceptChanges then marks the added row as
            ' unchanged rather than as a pending insert.
            If Not localDs.Tables(0) Is Nothing AndAlso localDs.Tables(0).Rows.Count > 0 Then
                resultTable.Rows.Add(localDs.Tables(0).Rows(0).ItemArray)
                resultTable.AcceptChanges()
            End If
        End Sub
        ''' <summary>
        ''' Follows the same flow as Do_NextAvailableRegular but uses the
        ''' DirectoryNumberBySwitchAndSiteForVoIp schema and query, while the result table keeps the
        ''' non-VoIp name DirectoryNumberBySwitchAndSite.
        ''' </summary>
        Private Sub Do_NextAvailableWithVoIp(ByVal modState As Utilities.ModelState)

            Dim dt As Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp = New Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp
            Dim ds As DataSet = Common.Schema.Utility.GetDatasetFromSchema(dt, False, False)

            Dim resultTable As DataTable = ds.Tables(0)
            resultTable.TableName = "DirectoryNumberBySwitchAndSite"
            modState.HashTable("DataSet") = ds

            Dim helper As New DAO.DAOHelper(Nothing, Nothing, Nothing)
            Dim localDs As DataSet = New DataSet
            Dim cmd As System.Data.Common.DbCommand = GetNextAvailableCmdVoip(helper, modState, dt)
            localDs = helper.DB.ExecuteDataSet(cmd)

            If Not localDs.Tables(0) Is Nothing AndAlso localDs.Tables(0).Rows.Count > 0 Then
                resultTable.Rows.Add(localDs.Tables(0).Rows(0).ItemArray)
                resultTable.AcceptChanges()
            End If
        End Sub
        ''' <summary>
        ''' Builds a SELECT TOP 1 over DirNumAvailableBySwitchAndSite for the site, switch and plan
        ''' taken from the HashTable, keeping only unassigned numbers outside their reuse hold. No
        ''' ORDER BY is added, so the SQL itself does not fix which qualifying row comes back.
        ''' </summary>
        Private Function GetNextAvailableCmd(ByVal dao As DAOHelper, ByVal modState As Utilities.ModelState, ByVal schAvailable As Common.Schema.View.DirNumAvailableBySwitchAndSite) As System.Data.Common.DbCommand
            Dim siteGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("Site_GUID"))
            Dim switchGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("SwitchGUID"))
            Dim groupGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("NumberPlanGroupGuid"))

            Dim holdingField As String = Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.Date_Last_Deleted.ToString
            Dim holdingDuration As String = Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.Months_Before_Reuse.ToString

            Dim cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)

            cmd.AddRawSQLText("SELECT TOP 1 * FROM ")
            cmd.AddRawSQLText("DirNumAvailableBySwitchAndSite")
            cmd.AddRawSQLText(" WHERE ")
            ' Each AddSQLExpression supplies its value with a DbType, while keywords and the view
            ' name go in as raw text.
            cmd.AddSQLExpression(Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.NumberPlanGUID.ToString, "=", groupGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.Status.ToString, "=", "Unassigned", DbType.String)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirNumAvailableBySwitchAndSite.Fields.Status.ToString, "<>", 2, DbType.Int32)
            ' This parenthesis groups the NULL test and the elapsed-hold test so that the OR stays
            ' inside the preceding AND conditions; the matching closers are added last.
            cmd.AddRawSQLText(" AND (")
            ' A NULL Date_Last_Deleted means no hold was recorded, so the number is eligible at
            ' once.
            cmd.AddRawSQLText(holdingField & " is NULL ")
            cmd.AddRawSQLText(" OR (")
            cmd.AddRawSQLText(holdingField & " is NOT NULL ")
            cmd.AddRawSQLText(" AND ")
            ' A hold counts as lapsed only once Months_Before_Reuse months have passed
            ' after Date_Last_Deleted. With 3 months, a number whose Date_Last_Deleted is three
            ' months ago today or less is still withheld. Both names are schema column names
            ' joined into the SQL text, not parameters.
            cmd.AddRawSQLText(" DATEADD(Month," & holdingDuration & "," & holdingField & ") < GetDate() ")
            ' Closes both the inner OR branch and the outer group opened after the status tests.
            cmd.AddRawSQLText("))")

            Return cmd.BuildDbCommand(True)
        End Function
        ''' <summary>
        ''' Mirrors GetNextAvailableCmd clause for clause, including the reuse hold, but reads the
        ''' VoIp view and its column names.
        ''' </summary>
        Private Function GetNextAvailableCmdVoip(ByVal dao As DAOHelper, ByVal modState As Utilities.ModelState, ByVal schAvailable As Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp) As System.Data.Common.DbCommand
            Dim siteGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("Site_GUID"))
            Dim switchGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("SwitchGUID"))
            Dim groupGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("NumberPlanGroupGuid"))

            Dim holdingField As String = Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Date_Last_Deleted.ToString
            Dim holdingDuration As String = Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Months_Before_Reuse.ToString

            Dim cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)

            cmd.AddRawSQLText("SELECT TOP 1 * FROM ")
            cmd.AddRawSQLText("DirectoryNumberBySwitchAndSiteForVoIp")
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression(Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.NumberPlanGUID.ToString, "=", groupGuid, DbType.Guid)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Status.ToString, "=", "Unassigned", DbType.String)
            cmd.AddRawSQLText(" AND ")
            cmd.AddSQLExpression(Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Status.ToString, "<>", 2, DbType.Int32)
            ' As in the regular command, a number qualifies when Date_Last_Deleted is NULL or when
            ' Months_Before_Reuse months after it fall before the current date.
            cmd.AddRawSQLText(" AND (")
            cmd.AddRawSQLText(holdingField & " is NULL ")
            cmd.AddRawSQLText(" OR (")
            cmd.AddRawSQLText(holdingField & " is NOT NULL ")
            cmd.AddRawSQLText(" AND ")
            cmd.AddRawSQLText(" DATEADD(Month," & holdingDuration & "," & holdingField & ") < GetDate() ")
            cmd.AddRawSQLText("))")

            Return cmd.BuildDbCommand(True)
        End Function
        ''' <summary>
        ''' Builds the shared AND filter for the list routines. Switch and site are added only when
        ''' they are not Guid.Empty, but the number plan is always added, so an empty groupGuid
        ''' matches only rows whose NumberPlanGUID is the empty GUID.
        ''' </summary>
        Private Shared Function GetSearchGroup(ByVal siteGuid As Guid, ByVal switchGuid As Guid, ByVal groupGuid As Guid) As Utilities.Search.Group
            Dim srchGrp As Utilities.Search.Group
            srchGrp = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

            If switchGuid <> Guid.Empty Then
                srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            If siteGuid <> Guid.Empty Then
                srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            ' Column names come from the DirectoryNumberBySwitchAndSite schema even when the VoIp
            ' display is queried.
            srchGrp.AddItemToSearch(New Utilities.Search.Item(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID.ToString, "=", groupGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

            Return srchGrp
        End Function

    End Class
End Namespace
