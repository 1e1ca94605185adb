Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.DTO.Table

''' <summary>
''' Data access for 911 interface templates. Each action key is routed in ManageCustomActionKey,
''' and unknown keys throw.
''' </summary>
Public Class Interface911
    Inherits DAOBase

#Region "Declarations"
    Dim m_Interface911GUID As Guid
#End Region

#Region "Overrides"

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        ' ExcludeAllActions is passed, so the keys this DAO answers are the ones listed in
        ' ManageCustomActionKey.
        Dim customSettings As DAOBaseHelper = New DAOBaseHelper("Interface911", DAOBaseHelper.Options.ExcludeAllActions)
        customSettings.SourceSchema = New Schema.Interface911
        customSettings.PrimarySortField = Schema.Interface911.Fields.Template_Name.ToString
        customSettings.Actions.ListKey = "Interface911.LIST"
        customSettings.Actions.SelectKey = "Interface911.SELECT"
        customSettings.Displays.InsertUpdate = "Interface911.InsertUpdate"
        customSettings.Displays.List = "Interface911.List"
        Return customSettings
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "Interface911.LIST"
                DoList(p_modelState)
            Case "Interface911.INSERT.BEGIN"
                DoInsertBegin(p_modelState)
            Case "Interface911.INSERT"
                DoInsert(p_modelState)
            Case "Interface911.DELETE"
                DoDelete(p_modelState)
            Case "Interface911.SELECT"
                DoSelect(p_modelState)
            Case "Interface911.UPDATE"
                DoUpdate(p_modelState)
            Case "Interface911.LIST.LOADDIALPLAN"
                Do_DialPlans(p_modelState)
            Case "Interface911.UPDATE.CREATEINTERFACE"
                ' CREATEINTERFACE goes straight to FormatManager and does no DAO work here.
                Framework.SystemSetting.Data.Interface911.FormatManager.LoadInterfaceData(p_modelState)
            Case "Interface911.UPDATE.UpdateLastGeneratedList"
                Do_UpdateLastGeneratedList(p_modelState)
            Case Else
                Throw New UniqueException(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

    ''' <summary>
    ''' Records the Interface that is generated in a table
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_UpdateLastGeneratedList(ByVal p_modelState As ModelState)
        'v3.5 and later version of .net doesnt have the requirement of having an intermediate object for datatable
        Dim dtInterface911CurrentGeneratedList As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim interface911GUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' SyncType must convert to a Byte, meaning a value from 0 to 255, and it selects the
        ' format whose last generated schema is used below.
        Dim syncType As DTO.Table.Template911.Format911 = CByte(p_modelState.HashTable("SyncType"))

        'Get the schema from Interface911
        Dim formatInfo = Framework.SystemSetting.Data.Interface911.FormatManager.GetFormat(syncType)
        Dim schLastGenerated = formatInfo.SchLastGenerated
        Dim tableName As String = schLastGenerated.TableOrViewName() '"Interface911LastGeneratedList"
        Dim fnInterface911GUID As String = schLastGenerated.FnInterface911GUID(False) '"FnInterface911GUID"

        If dtInterface911CurrentGeneratedList Is Nothing Then
            ' This is checked before any connection is opened, so nothing is written when the
            ' generated data is missing.
            Throw New Exception(tableName & " Datatable just created not set")
        End If

        Dim dbHelper As DAOHelper = New DAOHelper
        Dim dbTrxn As System.Data.Common.DbTransaction
        Dim cxn As System.Data.Common.DbConnection

        Try
            cxn = dbHelper.DB.CreateConnection
            cxn.Open()
            ' The delete and the repopulation share one transaction. The last generated list
            ' for this template is either fully replaced or left as it was, and the next run
            ' compares against it to mark inserts, changes and deletes.
            dbTrxn = cxn.BeginTransaction

            'UPDATE THE LAST GENERATED LIST TABLE BECAUSE THE FILE WAS GENERATED SUCCESSFULLY
            Do_UpdateLastGeneratedList_EmptyInterface911LastGeneratedList(dbHelper, cxn, dbTrxn, interface911GUID, tableName, fnInterface911GUID)

            'Then update it with the data that was used in generating this file
            Do_UpdateLastGeneratedList_PopulateInterface911LastGeneratedList(dtInterface911CurrentGeneratedList, dbTrxn, interface911GUID)

            dbTrxn.Commit()
        Catch ex As Exception
            If dbTrxn IsNot Nothing Then dbTrxn.Rollback()
            Throw New Exception("Unable to record the generated list in the table '" & tableName & "'.This would cause the change type (I/C/D) to be not reflected appropriately the next time the file is generated.", ex)
        Finally
            If cxn IsNot Nothing Then
                cxn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Populates the table Interface911LastGeneratedList using new data
    ''' </summary>
    ''' <param name="dtInterface911CurrentGeneratedList"></param>
    ''' <param name="dbTrxn"></param>
    ''' <param name="interface911GUID"></param>
    ''' <remarks></remarks>
    Private Sub Do_UpdateLastGeneratedList_PopulateInterface911LastGeneratedList(ByVal dtInterface911CurrentGeneratedList As DataTable, ByVal dbTrxn As System.Data.Common.DbTransaction, ByVal interface911GUID As Guid)
        'The below call ensures that Observer Pattern is utilised
        DoUpdateWithoutDisplay(dtInterface911CurrentGeneratedList, dbTrxn)

    End Sub

    ''' <summary>
    ''' Deletes the entries relevant to the current Interface911GUID from the table Interface911LastGeneratedList
    ''' </summary>
    ''' <param name="dbHelper"></param>
    ''' <param name="cxn"></param>
    ''' <param name="dbTrxn"></param>
    ''' <param name="interface911GUID"></param>
    ''' <remarks></remarks>
    Private Sub Do_UpdateLastGeneratedList_EmptyInterface911LastGeneratedList(ByVal dbHelper As DAOHelper, ByVal cxn As System.Data.Common.DbConnection, ByVal dbTrxn As System.Data.Common.DbTransaction, ByVal interface911GUID As Guid, ByVal tableName As String, ByVal fnInterface911GUIDFieldName As String)

        'for each interface911GUID, delete all the records in the table

        ' We will be using data adapter option to save the changes.

        Dim CmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim m_DataAdapter As System.Data.Common.DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

        ' The table and column names come from the format schema. Only the template GUID goes
        ' in as a typed Guid expression.
        CmdBuilder.AddRawSQLText("DELETE FROM " & tableName)
        CmdBuilder.AddRawSQLText(" WHERE ")
        CmdBuilder.AddSQLExpression(fnInterface911GUIDFieldName, "=", interface911GUID, DbType.Guid)

        ' The adapter only holds the command here. The command is given the caller's
        ' connection and transaction so the delete rolls back together with the repopulation.
        m_DataAdapter.DeleteCommand = CmdBuilder.BuildDbCommand(True)
        m_DataAdapter.DeleteCommand.Connection = cxn
        m_DataAdapter.DeleteCommand.Transaction = dbTrxn

        ' Deleting zero rows is normal for a template that has never been generated.
        m_DataAdapter.DeleteCommand.ExecuteNonQuery()

    End Sub


    ''' <summary>
    ''' Runs every listed template in turn. The privileges are stored first because Do_DialPlans
    ''' builds its display from m_UserPrivs.
    ''' </summary>
    Friend Sub Run911InterfaceFromService(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)

        ' 1.) Get the user privileges
        Me.m_UserPrivs = p_userPrivs

        ' 2.) Get all interfaces to be run
        Dim listModelState As New ModelState("Interface911.LIST")
        Me.DoList(listModelState)
        Dim ds As DataSet = DirectCast(listModelState.HashTable("DataSet"), DataSet)
        ' The schedule list is taken from the first table that DoList returns.
        Dim iFSchedule As DataTable = ds.Tables(0)

        'Set Helper to the listing
        Dim helpList911 As New Framework.SystemSetting.Data.Interface911.Interface911FieldHelper(iFSchedule)

        ' 3.) For each schedule, run the interface
        Using rowCounter As New Log.ServiceLogHelper(p_modelState, Nothing, True)

            ' No exception is caught inside this loop, so one failing template stops the run
            ' and the remaining templates wait for the next run. The log helper is still
            ' disposed by the Using block.
            For Each row As DataRow In iFSchedule.Rows

                'Ensure an immediate response from the SM
                Meta.Process.DbPause.CheckPauseOrShutdown()

                'Set current row in 911 field helper
                helpList911.CurrentRow(row)

                'Run the 911 interface from the service for a particular record
                Run911InterfaceFromService_SingleRecord(helpList911, rowCounter)

            Next
        End Using
    End Sub

    ''' <summary>
    ''' Runs the 911 interface for the given record
    ''' </summary>
    ''' <param name="helpList911"></param>
    ''' <param name="processManager"></param>
    ''' <remarks></remarks>
    Friend Sub Run911InterfaceFromService_SingleRecord(ByVal helpList911 As Framework.SystemSetting.Data.Interface911.Interface911FieldHelper, processManager As Log.ServiceLogHelper)

        'Ensure that the Interface 911 should run automatically
        If Not helpList911.RunOnSchedule Then
            ' Templates not set to run on schedule are skipped without any log entry.
            Return
        End If

        ' The prefix is cleared at the end only when every step has completed.
        processManager.MessagePrefix = "Processing 911 interface template, " & helpList911.TemplateName & " - "

        ' 1.) Get the core data displayed for this Interface
        Dim selectModelState As New ModelState("Interface911.SELECT")
        selectModelState.HashTable("GUID") = helpList911.m_currentDTO.GUID
        Me.DoSelect(selectModelState)
        Dim ds As DataSet = DirectCast(selectModelState.HashTable("DataSet"), DataSet)
        Dim helpInterface911 As New Framework.SystemSetting.Data.Interface911.Interface911FieldHelper(ds)

        ' 2.) Ensure that our information loaded is correct. If not, throw an exception
        If Not helpInterface911.SetCurrentRowToFirstRow() Then
            ' This is reached when the selected template has no row, for example when it was
            ' deleted after the list was read.
            Throw New ApplicationException("Failed to load 911 interface template.")
        End If

        Dim execution911 = Framework.SystemSetting.Data.Interface911.FormatManager.GetExecutionManager(helpInterface911)

        'Load the data into the Interface911.Data object
        execution911.Prevalidate()

        ' 3.) Get Dialplan information that is tied to the interface (TableName 'Interface_911_DIAL_PLANS')
        Dim Dial_Plans_ModelState As New ModelState("Interface911.LIST.LOADDIALPLAN")
        Dial_Plans_ModelState.HashTable("GUID") = helpInterface911.m_currentDTO.GUID

        ' Do_DialPlans throws when no number plans exist, which ends processing of this
        ' template.
        Me.Do_DialPlans(Dial_Plans_ModelState)

        Dim dialplans As DataSet = DirectCast(Dial_Plans_ModelState.HashTable("DataSet"), DataSet)

        'Obtain the column mapping data
        Dim dtCustomColumnMapData = Create_ColMap_From_DataBase(helpInterface911.m_currentDTO.GUID)

        ' 4.) Generate the 911 data, writes it to disk, then send it to its respective
        Dim datasourceCreate911Interface = execution911.Create911Interface_CreateModelState(dialplans, dtCustomColumnMapData)
        ' The model state must be loaded with the interface data before Create911File writes
        ' it out.
        Framework.SystemSetting.Data.Interface911.FormatManager.LoadInterfaceData(datasourceCreate911Interface)

        ' Create 911 file.
        execution911.Create911File(datasourceCreate911Interface)


        'Code to send an email to a specified id after running the 911 template.
        Dim dtbEmail As DataTable = GetEmail(helpInterface911.m_currentDTO.GUID)
        ' GetEmail returns one row per matching Interface911 record. With no match, Rows(0)
        ' throws.
        Dim re As DataRow = dtbEmail.Rows(0)
        Dim EmailAd As String

        EmailAd = StringManip.ObjectToCStr(re(Schema.Interface911.Fields.Email_Address.ToString))

        ' A missing address skips only the email. The last generated list is still updated
        ' below.
        If EmailAd Is Nothing Or EmailAd = "" Then
            'If statement to handle null or empty email address.

        Else

            Dim mailManager As New Framework.Email.Data.EmailManager
            Dim email As New System.Net.Mail.MailMessage

            ' Any exception from building the address, attaching the file or sending is
            ' replaced by the same UniqueException, and the inner exception is not kept.
            Try

                'Email Options.
                Dim emailFromAd As New System.Net.Mail.MailAddress(EmailAd)
                email.To.Add(emailFromAd)

                email.Subject = "CAIRS.NET 911 TEMPLATE " & Date.Now.ToLocalTime.ToString
                email.Body = "This is an auto generated email from CAIRS.net, do not respond"
                'For attaching a file.
                Dim attachFile As New System.Net.Mail.Attachment(helpInterface911.InterfacePathAndFileName)
                email.Attachments.Add(attachFile)

                'Send email.
                mailManager.SendEmail(email)

            Catch ex As Exception
                ' IT WAS QUERIED IF AN ERROR MESSAGE NEED TO BE GENERATED AS THE EMAILS GET FAILED I.E IF ONE OF THE HARDCODED EMAIL ADDRESS IS INVALID.
                Throw New UniqueException("An invalid email address has been provided.")
            Finally
                email.Dispose()
            End Try

        End If

        ' 5.) Update the Interface911LastGeneratedList Table
        If (execution911.Format.SupportsChangeOption) Then
            Do_UpdateLastGeneratedList(execution911.GetLastGeneratedModelState)
        End If

        processManager.MessagePrefix = String.Empty
        processManager.UpdateMessage("Completed processing template, " & helpList911.TemplateName, DTO.Table.ServiceManagerLogging.NotificationLevel.None)
    End Sub

    Private Function Create_ColMap_From_DataBase(ByVal interface911Guid As Guid) As DataTable
        Dim dt As New DataTable("Interface_911_Custom_Table")

        'Get the column names from the schema for Interface911_ColumnMapping
        Dim schColumMapping As New Schema.Interface911_ColumnMapping
        Dim schInterface911 As New Schema.Interface911

        Dim schColumColumNameActual1 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Index_911)
        Dim schColumColumNameActual2 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Table_Name)
        Dim schColumColumNameActual3 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Field_Name)
        Dim schColumColumNameActual4 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Source_Name)
        Dim schColumColumNameActual5 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Field_Name)
        Dim schColumColumNameActual6 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Source_Name)
        Dim schColumColumNameActual7 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Field_Name)
        Dim schColumColumNameActual8 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Source_Name)
        Dim schColumColumNameActual9 As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Field_Name)
        Dim schColumColumNameActualOutputFileName As String = schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Set_Value)
        Dim schInterface911EmailAddress As String = schInterface911.Fn(Schema.Interface911.Fields.Email_Address)

        ' The first column is unnamed and gets a default name. The OutputFileName column sits
        ' between Actual3 and Actual4, so keep this order if anything reads the columns by
        ' position.
        dt.Columns.Add()
        dt.Columns.Add(schColumColumNameActual1)
        dt.Columns.Add(schColumColumNameActual2)
        dt.Columns.Add(schColumColumNameActual3)
        dt.Columns.Add(schColumColumNameActualOutputFileName)
        dt.Columns.Add(schColumColumNameActual4)
        dt.Columns.Add(schColumColumNameActual5)
        dt.Columns.Add(schColumColumNameActual6)
        dt.Columns.Add(schColumColumNameActual7)
        dt.Columns.Add(schColumColumNameActual8)
        dt.Columns.Add(schColumColumNameActual9)
        ' The email column is created here but never filled in this method.
        dt.Columns.Add(schInterface911EmailAddress)

        Dim searchColumnMapping As New Search.Item(schColumMapping.Fn(Schema.Interface911_ColumnMapping.Fields.Interface911GUID), "=", interface911Guid, DbType.Guid)
        Dim searchInterface911GUID As New Search.Item(schInterface911.Fn(Schema.Interface911.Fields.GUID), "=", interface911Guid, DbType.Guid)
        Dim tableInterface911 As DataTable = MyBase.DoSelectWithoutDisplay(schInterface911.TableName, searchInterface911GUID)
        Dim dtbColumnMa As DataTable = MyBase.DoSelectWithoutDisplay(schColumMapping.TableName, searchColumnMapping)

        Dim drColumMa As DataRow


        ' One output row is built per mapping row. With no mapping rows, the table has columns
        ' but no rows.
        For Each row As DataRow In dtbColumnMa.Rows
            drColumMa = dt.NewRow()
            ' ToString turns DBNull into an empty string, so unset mappings come through as ""
            ' rather than null.
            drColumMa(schColumColumNameActual1) = row(schColumColumNameActual1).ToString
            drColumMa(schColumColumNameActual2) = row(schColumColumNameActual2).ToString
            drColumMa(schColumColumNameActual3) = row(schColumColumNameActual3).ToString
            drColumMa(schColumColumNameActual4) = row(schColumColumNameActual4).ToString
            drColumMa(schColumColumNameActual5) = row(schColumColumNameActual5).ToString
            drColumMa(schColumColumNameActual6) = row(schColumColumNameActual6).ToString
            drColumMa(schColumColumNameActual7) = row(schColumColumNameActual7).ToString
            drColumMa(schColumColumNameActual8) = row(schColumColumNameActual8).ToString
            drColumMa(schColumColumNameActual9) = row(schColumColumNameActual9).ToString
            drColumMa(schColumColumNameActualOutputFileName) = row(schColumColumNameActualOutputFileName).ToString

            dt.Rows.Add(drColumMa)
        Next

        Return dt

    End Function

    Private Function GetEmail(ByVal interface911Guid As Guid) As DataTable
        Dim dt As New DataTable("Interface_911_Custom_Table")

        'Get the column name from the schema for Interface911
        Dim schInterface911 As New Schema.Interface911
        Dim schInterface911EmailAddress As String = schInterface911.Fn(Schema.Interface911.Fields.Email_Address)

        ' The first column is unnamed, and the address is read by name at the call site.
        dt.Columns.Add()
        dt.Columns.Add(schInterface911EmailAddress)

        Dim searchInterface911 As New Search.Item(schInterface911.Fn(Schema.Interface911.Fields.GUID), "=", interface911Guid, DbType.Guid)
        Dim dtbInterface911Email As DataTable = MyBase.DoSelectWithoutDisplay(schInterface911.TableName, searchInterface911)

        Dim drInterface911 As DataRow


        For Each row As DataRow In dtbInterface911Email.Rows
            drInterface911 = dt.NewRow()
            ' A null address becomes "", which the caller treats the same as a missing
            ' address.
            drInterface911(schInterface911EmailAddress) = row(schInterface911EmailAddress).ToString

            dt.Rows.Add(drInterface911)
        Next

        Return dt

    End Function

#End Region

#Region " DoUpdate "

    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        ' This will allow any data in the update section to be passed to the DB
        Me.DoUpdate_CustomUpdateData(p_modelState, False)

    End Sub

    ''' <summary>
    ''' Custom do update routine
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <param name="allowAnyChange"></param>
    ''' <remarks></remarks>
    Protected Sub DoUpdate_CustomUpdateData(ByVal p_modelState As ModelState, _
                                            ByVal allowAnyChange As Boolean)
        Dim displayHelper As New DisplayBuilderHelper
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim viewDialPlan As New Schema.View.NumberPlanBySiteAndSwitch
        Dim displayType As String = ""
        Dim success As Boolean

        ' A DataSet whose first table is named after the NumberPlanBySiteAndSwitch view is a
        ' dial plan assignment. Anything else is treated as the template record itself.
        If ds.Tables(0).TableName = viewDialPlan.ViewName Then
            success = SavedClearAndSaveDialPlan(p_modelState)
        Else
            Dim interface911Helper As New Framework.SystemSetting.Data.Interface911.Interface911FieldHelper(ds)

            'Save
            If Not interface911Helper.SetCurrentRowToFirstRow Then
                ' An empty template table is rejected before verification and saving.
                Throw New ApplicationException("No 911 template data to update.")
            End If

            'Verification for template data
            displayType = "Interface911.InsertUpdate"

            'Check to verify the data from is not committed
            'Focus: Directory
            'Tests: - Directory name is not blank
            '       - Directory is locate on the UNC network
            Framework.SystemSetting.Data.Interface911.InterfaceDataLoader.Verify911TemplateData(interface911Helper)

            ' With allowAnyChange True the whole DataSet is saved. The default path from
            ' DoUpdate goes through ModifyDataForDisplay.
            If allowAnyChange Then
                success = displayHelper.SaveAllDataForDisplay(ds, displayType)
            Else
                success = displayHelper.ModifyDataForDisplay(ds, displayType)
            End If
        End If

        'If we have a work order related record to be saved, do it here.
        If (p_modelState.HashTable("WorkOrderGUID") IsNot Nothing) And success Then
            Dim workOrderGuid As Guid = p_modelState.HashTable("WorkOrderGUID")
            Dim interface911Guid As Guid = ds.Tables(0).Rows(0)("GUID")
            If Not CreateWorkOrderRelatedRecord(workOrderGuid, interface911Guid, p_modelState) Then
                Throw New System.Exception("Error adding work order related record, call Examplesoft")
            End If
        End If

        ' HashTable.Add throws if ReturnValue is already present, so a given model state can
        ' pass through this update only once.
        p_modelState.HashTable.Add("ReturnValue", success)
    End Sub

#Region " Dial Plans "

    ''' <summary>
    ''' Responsible for deleting out the old data and saving the changes (dial plan centric)
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Function SavedClearAndSaveDialPlan(ByVal p_modelState As ModelState) As Boolean
        Do_ClearAndSaveDialPlan(p_modelState)

        ' Do_ClearAndSaveDialPlan always sets IsAssigned to True, so this returns True unless
        ' an exception was thrown first.
        Return CBool(p_modelState.HashTable("IsAssigned"))
    End Function

    ''' <summary>
    ''' Clears out any dialplan information UNDER the current Interface911 GUID
    ''' Writes any new dialplan information UNDER the current Interface911 GUID
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Do_ClearAndSaveDialPlan(ByVal p_modelState As ModelState)

        'SECTION - KNOWLEDGE OF THE DB AND SCHEMA
        '///////////////////////////////////////////////////////////////////
        Dim i911_dialPlans As New Schema.Interface911_DialPlans
        Dim viewSchema As New Schema.View.NumberPlanBySiteAndSwitch
        Dim numberPlanMain As New Schema.NumberPlanMain

        'SECTION - SOURCE DATA
        '///////////////////////////////////////////////////////////////////
        Dim dataSource As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        ' Get the network table source
        Dim dtNetworktSource As DataTable = dataSource.Tables(viewSchema.ViewName)

        ' Get the first row to obtain guid of the 911
        Dim dr As DataRow = dtNetworktSource.Rows(0)
        ' The rows all carry the same template GUID, so the first row is enough. An empty
        ' table makes Rows(0) throw.
        Dim interface911GUID As Guid = DirectCast(dr(i911_dialPlans.Fn(Schema.Interface911_DialPlans.Fields.Interface911GUID)), Guid)

        'SECTION - DELETE DATA
        '///////////////////////////////////////////////////////////////////
        'DELETE OLD RECORDS AND COMMIT
        DeleteInterface911_DialPlans_GUID(interface911GUID)


        'SECTION - CREATE SHELL FOR ADDING RECORDS
        '///////////////////////////////////////////////////////////////////
        Dim dt_911_Dial_Plans As DataTable = GetInterface911_DialPlans_Blank

        'SECTION - ITERATE THROUGH EACH ROW AND CREATE NEW RECORDS
        '///////////////////////////////////////////////////////////////////
        Dim drDial_Plans As DataRow
        Dim DataHasBeenAdded As Boolean
        Dim dialPlanGUID As Guid

        For Each dr_numberPlan As DataRow In dtNetworktSource.Rows
            dr = dr_numberPlan

            ' Verify that the data was checked
            Dim _include As Boolean = CBool(dr("Include"))
            If _include Then

                'capture the dial plan guid
                dialPlanGUID = DirectCast(dr(numberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID)), Guid)

                drDial_Plans = dt_911_Dial_Plans.NewRow

                drDial_Plans(i911_dialPlans.Fn(Schema.Interface911_DialPlans.Fields.Interface911GUID)) = interface911GUID
                drDial_Plans(i911_dialPlans.Fn(Schema.Interface911_DialPlans.Fields.NumberPlanMainGUID)) = dialPlanGUID

                dt_911_Dial_Plans.Rows.Add(drDial_Plans)

                DataHasBeenAdded = True
            End If
        Next

        'SECTION - SAVE THE INFORMATION 
        '///////////////////////////////////////////////////////////////////
        If DataHasBeenAdded Then
            UpdateInterface911_DialPlansTable(dt_911_Dial_Plans)
        End If

        p_modelState.HashTable("IsAssigned") = True
    End Sub

    ''' <summary>
    ''' Deletes any associates tied to the Interface911 GUID
    ''' </summary>
    ''' <param name="Interface911GUID"></param>
    ''' <remarks></remarks>
    Private Sub DeleteInterface911_DialPlans_GUID(ByVal Interface911GUID As Guid)
        Dim rowsAffected As Integer
        Dim dbHelper As New DAOHelper
        Dim CxnReadUncommitted As System.Data.Common.DbConnection
        Dim command As System.Data.Common.DbCommand

        'Set the connections
        CxnReadUncommitted = dbHelper.DB.CreateConnection()

        'Initialize the commands for retrieving the information to be updated.
        command = DeleteInterface911_DialPlans_GUIDCommand(dbHelper, Interface911GUID)

        ' Delete records based on the Interface911 GUID
        rowsAffected = dbHelper.DB.ExecuteNonQuery(command)
    End Sub

    ''' <summary>
    ''' Delete command
    ''' </summary>
    ''' <param name="doHelper"></param>
    ''' <param name="Interface911GUID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DeleteInterface911_DialPlans_GUIDCommand(ByVal doHelper As DAOHelper, ByVal Interface911GUID As Guid) As System.Data.Common.DbCommand
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim interface911_DialPlanSch As New Schema.Interface911_DialPlans

        sqlBuilder.AddRawSQLText("DELETE FROM " & interface911_DialPlanSch.TableName)
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(interface911_DialPlanSch.Fn(Schema.Interface911_DialPlans.Fields.Interface911GUID), "=", Interface911GUID, DbType.Guid)

        Return sqlBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Get the Interface911_DialPlans table with no rows
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInterface911_DialPlans_Blank() As DataTable
        Dim dbHelper As New DAOHelper
        Dim command As System.Data.Common.DbCommand

        Dim ds As New DataSet

        'Initialize the commands for retrieving the information to be updated.
        command = GetInterface911_DialPlans_BlankCommand(dbHelper)

        ' Fill one NumberPlanMain record.
        ds = dbHelper.DB.ExecuteDataSet(command)

        Return ds.Tables(0)
    End Function

    Private Function GetInterface911_DialPlans_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim _911DialPlansSch As New Schema.Interface911_DialPlans

        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        sqlBuilder.AddRawSQLText("SELECT * FROM " & _911DialPlansSch.TableName)
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(_911DialPlansSch.Fn(Schema.Interface911_DialPlans.Fields.Interface911GUID), "=", Guid.Empty, DbType.Guid)

        Return sqlBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Update the Interface911_DialPlans table
    ''' </summary>
    ''' <param name="dtInterface911_DialPlans"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateInterface911_DialPlansTable(ByVal dtInterface911_DialPlans As DataTable) As Boolean
        Dim rowsAffected As Integer
        Dim dbHelper As New DAOHelper
        Dim da As System.Data.Common.DbDataAdapter
        Dim CxnReadUncommitted As System.Data.Common.DbConnection
        Dim command As System.Data.Common.DbCommand

        'Set the connections
        CxnReadUncommitted = dbHelper.DB.CreateConnection()

        'Initialize the commands for retrieving the information to be updated.
        command = GetInterface911_DialPlans_BlankCommand(dbHelper)

        ' Update the current record
        da = dbHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = command
        da.SelectCommand.Connection = CxnReadUncommitted
        ' Rows added to the blank table are in the Added state, so Update issues inserts for
        ' them. DbDataAdapter.Update opens and closes the connection itself when it is closed.
        rowsAffected = da.Update(dtInterface911_DialPlans)

        ' Zero rows written counts as a failure. This method is only called after at least one
        ' row was added.
        If rowsAffected > 0 Then
            Return True
        Else
            Throw New UniqueException("Update failed to table: " & dtInterface911_DialPlans.TableName & ". Do not update any similar records, Contact Examplesoft!")
        End If
    End Function
#End Region


#Region " Dial Plans "
    ''' <summary>
    ''' Gets all the dial plans
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_DialPlans(ByVal p_modelState As ModelState)
        Dim schDialPlan As New Schema.NumberPlanMain

        Dim dhDialPlan As New DisplayBuilderHelper
        Dim dsDialPlan As DataSet = dhDialPlan.BuildDisplayDataByUserPrivileges("Interface911.List.LOADDIALPLAN", m_UserPrivs)

        ' DirectCast needs a boxed Guid here. A GUID passed as a string throws
        ' InvalidCastException.
        Dim interface911GUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim dtDialPlans_911 As DataTable = GetTemplate911_DialPlans_GUID(interface911GUID)

        ' This adds the Include and template GUID columns and removes duplicate plan rows
        ' before display.
        dsDialPlan = SelectTemplate911_DialPlans(dsDialPlan.Tables(0), dtDialPlans_911, interface911GUID)

        ' Name and mask are shown for reference only. Do_ClearAndSaveDialPlan reads just the
        ' GUID and Include columns.
        Display.Properties.ColumnReadOnly(dsDialPlan.Tables(0).Columns(Schema.NumberPlanMain.Fields.Number_Plan_Name.ToString)) = True
        Display.Properties.ColumnReadOnly(dsDialPlan.Tables(0).Columns(Schema.NumberPlanMain.Fields.Directory_Number_Mask.ToString)) = True

        'Set the column hidden after the call as the PropertySet changes the value back to unhidden
        Display.Properties.ColumnVisible(dsDialPlan.Tables(0).Columns(Schema.Interface911_DialPlans.Fields.Interface911GUID.ToString), True) = False

        ' This marks the added Include and GUID values and the removed duplicates as
        ' Unchanged, so only edits made after loading show up as changes.
        dsDialPlan.AcceptChanges()

        p_modelState.HashTable("DataSet") = dsDialPlan
    End Sub

    ''' <summary>
    ''' Get the Interface911_DialPlans with Interface911GUID
    ''' </summary>
    ''' <param name="Interface911GUID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTemplate911_DialPlans_GUID(ByVal Interface911GUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper
        Dim command As System.Data.Common.DbCommand

        Dim ds As New DataSet

        'Initialize the commands for retrieving the information to be updated.
        command = GetTemplate911_DialPlans_GUIDCommand(dbHelper, Interface911GUID)

        ' Fill one NumberPlanMain record.
        ds = dbHelper.DB.ExecuteDataSet(command)

        Return ds.Tables(0)
    End Function

    Private Function GetTemplate911_DialPlans_GUIDCommand(ByVal doHelper As DAOHelper, ByVal Interface911GUID As Guid) As System.Data.Common.DbCommand
        Dim _interface911DialPlansSch As New Schema.Interface911_DialPlans

        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        sqlBuilder.AddRawSQLText("SELECT * FROM " & _interface911DialPlansSch.TableName)
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(_interface911DialPlansSch.Fn(Schema.Interface911_DialPlans.Fields.Interface911GUID), "=", Interface911GUID, DbType.Guid)

        Return sqlBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Gets the Interface911_DialPlans template with Interface911 GUID, site and switch
    ''' </summary>
    ''' <param name="Interface911GUID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTemplate911_DialPlans_GUID_Site_Switch(ByVal Interface911GUID As Guid, ByVal siteName As String, ByVal switchName As String) As DataTable
        Dim dbHelper As New DAOHelper
        Dim daoManager As CoreBase.Root.DAOCore.IDAOManager
        Dim sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder
        Dim dtReturn As DataTable

        'Get the DAOManager object needed to lookup schema details.
        daoManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager
        sqlBuilder = daoManager.CreateCommandBuilder

        'Initialize the commands for retrieving the information.
        GetTemplate911_DialPlans_GUID_Site_SwitchCommand(sqlBuilder, Interface911GUID, siteName, switchName)

        Using command As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
            dtReturn = dbHelper.FillDataTable(command, "Template911_DialPlans", False, False)

            Return dtReturn
        End Using
    End Function

    Private Sub GetTemplate911_DialPlans_GUID_Site_SwitchCommand(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder, ByVal Interface911GUID As Guid, ByVal siteName As String, ByVal switchName As String)
        Dim schTemplate911DialPlan As New DTO.Table.Template911DialPlans.SchemaName
        Dim schNumberPlanMain As New DTO.Table.NumberPlanMain.SchemaName
        Dim schNPSiteAssoc As New DTO.Table.NumberPlanSiteAssociation.SchemaName
        Dim schSite As New DTO.Table.Site.SchemaName
        Dim schNPSwitchAssoc As New DTO.Table.NumberPlanSwitchAssociation.SchemaName
        Dim schSwitch As New DTO.Table.Switch.SchemaName

        Dim searchGroup As New Search.Group
        Dim searchGroupSiteExists As New Search.Group
        Dim searchGroupSwitchExists As New Search.Group

        'Master select query
        sqlBuilder.AddRawSQLText(String.Format("SELECT {0}.*", schTemplate911DialPlan.TableOrViewName))
        sqlBuilder.AddFromClause()

        'Inner join the NumberPlanMain
        sqlBuilder.AddInnerJoin(schTemplate911DialPlan.TableOrViewName, schTemplate911DialPlan.FnNumberPlanMainGUID, _
                                    schNumberPlanMain.TableOrViewName, schNumberPlanMain.FnGUID)

        ' CROSS APPLY (
        sqlBuilder.AddCrossApplyClause()
        sqlBuilder.AddRawSQLText("(")

        ' SELECT TOP 1 Site.Site FROM Site INNER JOIN NumberPlanSiteAssociation ON Site.GUID = NumberPlanSiteAssociation.SiteGUID) AS A ON Template911DialPlan.NumberPlanMainGUID = NumberPlanMain.GUID
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddTopClause(1)
        sqlBuilder.AddRawSQLText(schSite.FnSite(True))
        sqlBuilder.AddFromClause()
        'Inner join the NumberPlanSiteAssociation
        sqlBuilder.AddInnerJoin(schSite.TableOrViewName, schSite.FnGUID, _
                                    schNPSiteAssoc.TableOrViewName, schNPSiteAssoc.FnSiteGUID)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddCompareFieldExpression(schNPSiteAssoc.FnNumberPlanGUID(True), "=", schNumberPlanMain.FnGUID(True))
        If siteName <> "" Then
            sqlBuilder.AddAndClause()
            sqlBuilder.AddCompareFieldExpression(schSite.FnSite(True), "=", String.Format("'{0}'", siteName.Replace("'", "''")))
        End If

        sqlBuilder.AddRawSQLText(") A")
        sqlBuilder.AddCrossApplyClause()
        sqlBuilder.AddRawSQLText("(")
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddTopClause(1)
        sqlBuilder.AddRawSQLText(schSwitch.FnSwitchName(True))
        sqlBuilder.AddFromClause()
        'Inner join the NumberPlanSwitchAssociation
        sqlBuilder.AddInnerJoin(schSwitch.TableOrViewName, schSwitch.FnGUID, _
                                    schNPSwitchAssoc.TableOrViewName, schNPSwitchAssoc.FnSwitchGUID)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddCompareFieldExpression(schNPSwitchAssoc.FnNumberPlanGUID(True), "=", schNumberPlanMain.FnGUID(True))
        If switchName <> "" Then
            sqlBuilder.AddAndClause()
            sqlBuilder.AddCompareFieldExpression(schSwitch.FnSwitchName(True), "=", String.Format("'{0}'", switchName.Replace("'", "''")))
        End If

        sqlBuilder.AddRawSQLText(") B")

        ' WHERE Template911DialPlan.Interface911GUID = 'Interface911GUID)

        'Add the where clause search
        searchGroup.AddItemToSearch(New Search.Item(schTemplate911DialPlan.FnInterface911GUID(True), "=", Interface911GUID, DbType.Guid))
        sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup)
    End Sub

    ''' <summary>
    ''' Selects the dialplans associated with the Interface911 GUID
    ''' </summary>
    ''' <param name="dtNumberPlanMain"></param>
    ''' <param name="dtInterface911_DialPlan"></param>
    ''' <param name="Interface911GUID"></param>
    ''' <remarks>Re-arranges the site_switch order of record sets and then checks the corresponding items in the checkbox list.</remarks>
    Private Function SelectTemplate911_DialPlans(ByVal dtNumberPlanMain As DataTable, ByVal dtInterface911_DialPlan As DataTable, _
                                                 ByVal Interface911GUID As Guid) As DataSet
        Dim dsReturn As New DataSet
        Dim schNumberPlanMain As New Schema.NumberPlanMain
        Dim dr_NumberPlanMain As DataRow
        Dim numberPlanGuid As Guid
        Dim previousGuid As Guid
        Dim hasDuplicate As Boolean
        Dim dateMismatch As Boolean
        Dim reorderSiteSwitch As Boolean

        Dim schExceptionHandling As New Schema.Interface911_DialPlans

        'We need to remove any duplicates here because they are causing an exception in the InsertUpdate
        dtNumberPlanMain.Columns.Add("Include", GetType(Boolean))
        dtNumberPlanMain.Columns.Add(Schema.Interface911_DialPlans.Fields.Interface911GUID.ToString, GetType(Guid))
        If dtNumberPlanMain.Rows.Count > 0 Then
            ' Each pass compares every row's GUID only with the row just before it, so
            ' duplicates are caught only when the rows for one plan sit next to each other.
            ' The first match ends the pass, and that one row is removed. Rows A, A, A, B take
            ' three passes: two passes each remove one A, and the third finds no match and
            ' ends the loop.
            Do Until reorderSiteSwitch = True
                reorderSiteSwitch = True
                hasDuplicate = False

                For Each dr_NumberPlanMain In dtNumberPlanMain.Rows
                    numberPlanGuid = DirectCast(dr_NumberPlanMain(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID)), Guid)

                    dateMismatch = False
                    If previousGuid = numberPlanGuid Then
                        'Found duplicate, mark it as found but still continue looking for date mismatch
                        hasDuplicate = True

                        'CAIRS v4.0.1 - Interface 911 to include the templateSite/Switch for customers that do NOT assign their resources to sites and switches
                        'Reset the previousGuid value to empty so that when duplicates are found for 3 or more Dial Plans assigned to a specific I911 form
                        'that the 3rd+ copy is checked correctly. Otherwise, 3rd+ copy will have include = false if "previousGuid" does not get reset.
                        previousGuid = Guid.Empty

                        Exit For
                    End If

                    previousGuid = numberPlanGuid

                Next
                ' The loop variable still points at the duplicate row after Exit For. It is
                ' removed only after the For Each has ended, so the collection is never
                ' changed while it is being enumerated.
                If hasDuplicate = True Then
                    'Remove mismatch from data table
                    dtNumberPlanMain.Rows.Remove(dr_NumberPlanMain)
                    'Require another sweep to verify that there are no mismatches
                    reorderSiteSwitch = False
                End If
            Loop

            ' A plan is ticked only when its GUID is already in Interface911_DialPlans for
            ' this template. With no saved assignments, every plan starts unticked.
            For Each dr_NumberPlanMain In dtNumberPlanMain.Rows
                numberPlanGuid = DirectCast(dr_NumberPlanMain(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID)), Guid)

                Dim include As Boolean = False

                If dtInterface911_DialPlan.Rows.Count > 0 Then
                    Dim dr_Interface911_DialPlan As DataRow
                    Dim guid2 As Guid

                    For Each dr_Interface911_DialPlan In dtInterface911_DialPlan.Rows
                        guid2 = DirectCast(dr_Interface911_DialPlan(schExceptionHandling.Fn(Schema.Interface911_DialPlans.Fields.NumberPlanMainGUID)), Guid)
                        If numberPlanGuid = guid2 Then
                            include = True
                            Exit For
                        End If
                    Next
                End If

                dr_NumberPlanMain("Include") = include
                ' Every row is stamped with the same template GUID. Do_ClearAndSaveDialPlan
                ' reads the GUID back from the first row of this table when it saves.
                dr_NumberPlanMain(Schema.Interface911_DialPlans.Fields.Interface911GUID.ToString) = Interface911GUID

            Next
        Else
            ' A template cannot be shown or generated without at least one number plan. This
            ' throw also stops a scheduled run for that template.
            Throw New UniqueException("Number Plans must be added in order to create a 911 interface template.")
        End If

        'Add the number plans to the new dataset
        dsReturn.Tables.Add(dtNumberPlanMain.Copy)

        Return dsReturn

    End Function

#End Region

#End Region

End Class
