' Creates work orders in the database, either as one order from a model state's hash table or as
' one order per package of a work project. For a project, CreateOrdersFromProject picks the
' package table, skips packages that already have an order GUID, and hands each remaining package
' to CreateOrderFromProject. That method builds an insert row from a privilege-based display
' schema, fills it with project DTO values overridden by the package's stored field values,
' inserts it through Do_Insert and writes the new order GUID back to the package. Both creation
' paths set m_UserPrivs before building the display schema, because that call receives
' m_UserPrivs. The remaining helpers read one work center association row, push data set changes
' for work order fields, and generate automatic order numbers.
Imports Unique.Cairs.Framework.Meta
Imports System.Linq
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Meta.Custom
Imports Unique.CAIRS.Common.Schema
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Public Class WorkOrderMain
    Inherits Unique.CAIRS.DAO.DAOBase

#Region "CRUD-Related Methods"

    ''' <summary>
    ''' Reads the work order work center association row that matches the flow row's work center
    ''' GUID and time frame and the given order GUID. The caller must be sure such a row exists:
    ''' with an empty result, Rows(0) throws rather than returning Nothing.
    ''' </summary>
    Private Shared Function GetWOWorkCenterDataRow(ByVal p_drFlowFields As DataRow, ByVal p_workOrderGUID As Guid) As DataRow
        Dim objDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daMain As DbDataAdapter
        Dim tblWOWorkCenterAssoc As New Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc
        Dim tblWorkFlowWorkCenterAssoc As New Unique.CAIRS.Common.Schema.WorkFlowWorkCenterAssociation

        daMain = objDAOHelper.GetAdapterWithCommandBuilder
        ' The connection is created but never opened here; DbDataAdapter.Fill opens a closed
        ' connection itself and closes it again afterwards.
        Dim dbCon As DbConnection = objDAOHelper.DB.CreateConnection
        Dim dc As New DAOHelper.DAOCommandBuilder(objDAOHelper)
        Dim dt As New DataTable

        ' The SQL is built in strict order. Each raw fragment ends with "table." so that the
        ' following AddSQLExpression supplies the column name, the operator and a typed value,
        ' instead of writing the value into the raw text.
        dc.AddRawSQLText("SELECT " & tblWOWorkCenterAssoc.TableName & ".* ")

        dc.AddRawSQLText(" FROM " & tblWOWorkCenterAssoc.TableName)

        dc.AddRawSQLText(" WHERE " & tblWOWorkCenterAssoc.TableName & ".")
        ' Fn(..., False) is used twice here: once to name the column on the order association
        ' table, and once to index the flow row. So p_drFlowFields must carry the workflow
        ' association's WorkCenterGUID and Time_Frame columns.
        dc.AddSQLExpression(tblWOWorkCenterAssoc.Fn(Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID, False), "=", p_drFlowFields(tblWorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID, False)), DbType.Guid)
        dc.AddRawSQLText(" AND " & tblWOWorkCenterAssoc.TableName & ".")
        ' Time_Frame is sent as DbType.Byte, so the flow row's time frame value must fit that
        ' type.
        dc.AddSQLExpression(tblWOWorkCenterAssoc.Fn(Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc.Fields.Time_Frame, False), "=", p_drFlowFields(tblWorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame, False)), DbType.Byte)
        dc.AddRawSQLText(" AND " & tblWOWorkCenterAssoc.TableName & ".")
        dc.AddSQLExpression(tblWOWorkCenterAssoc.Fn(Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc.Fields.OrderGUID, False), "=", p_workOrderGUID, DbType.Guid)
        daMain.SelectCommand = dc.BuildDbCommand(True)
        daMain.SelectCommand.Connection = dbCon

        daMain.Fill(dt)

        ' Only the first matching row is returned; any further rows from the same filter are
        ' ignored.
        Return dt.Rows(0)
    End Function

    ''' <summary>
    ''' Writes pending changes in the first table of p_ds back to the work order field table. Update
    ''' needs insert, update and delete commands, and only SelectCommand is set here, so those
    ''' commands must come from the adapter returned by GetAdapterWithCommandBuilder.
    ''' </summary>
    Public Shared Function UpdateDataField(ByVal p_ds As DataSet) As Boolean
        Dim objDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daMain As DbDataAdapter
        Dim tblWorkOrderField As New Unique.CAIRS.Common.Schema.WorkOrderField
        daMain = objDAOHelper.GetAdapterWithCommandBuilder
        Dim dbCon As DbConnection = objDAOHelper.DB.CreateConnection
        Dim dc As New DAOHelper.DAOCommandBuilder(objDAOHelper)

        dc.AddRawSQLText("SELECT * FROM " & tblWorkOrderField.TableName)
        daMain.SelectCommand = dc.BuildDbCommand(True)
        daMain.SelectCommand.Connection = dbCon

        ' A data set without changes causes no database call at all.
        If p_ds.HasChanges Then
            ' The first table is renamed to "Table" and mapped to "Table".
            ' DbDataAdapter.Update(DataSet) writes the table mapped to the default source name
            ' "Table", so only this first table is written.
            p_ds.Tables(0).TableName = "Table"
            daMain.TableMappings.Add(p_ds.Tables(0).ToString, "Table")
            daMain.Update(p_ds)
        End If


    End Function

    ''' <summary>
    ''' Creates the next automatic number of the given type for the organization.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function CreateAutomaticOrderNumber(ByVal AutoNumType As Unique.DTO.Table.AutoNumberSchema.Component, ByVal orgGuid As Guid, Optional ByVal Prefix As String = "", Optional ByVal ByPassRandom As Boolean = False) As String

        ' The generator sits in a Using block, so it is disposed right after GenerateNumber
        ' returns. When no optional arguments are passed, the prefix is empty and the random value
        ' is not bypassed.
        Using oGenerator As New Unique.Framework.AutoNumber.Data.Generator
            Dim args As New Unique.Framework.AutoNumber.Model.ParseArgs(AutoNumType)
            args.OrgGUID = orgGuid
            args.Prefix = Prefix
            args.BypassRandomValue = ByPassRandom
            Return oGenerator.GenerateNumber(args)
        End Using
    End Function

    ''' <summary>
    ''' Inserts a single new work order from values in the model state's hash table and returns the
    ''' order's new GUID. The WorkFlowGUID and SiteGUID entries must convert to non-empty GUIDs, or
    ''' an ArgumentNullException is thrown naming the missing key. The local variable
    ''' orderSubmitterGuid holds the WorkFlowGUID entry and is later written as the workflow GUID.
    ''' </summary>
    Friend Function CreateWorkOrderFromModel(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges, ByVal schOrderMain As Schema.WorkOrderMain) As Guid
        m_UserPrivs = p_userPrivs

        'verify required fields are present in modelstate hash table
        Dim orderSubmitterKey As String = schOrderMain.Fn(Schema.WorkOrderMain.Fields.WorkFlowGUID, False)
        Dim orderSubmitterGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item(orderSubmitterKey))
        If orderSubmitterGuid = Guid.Empty Then
            Throw New ArgumentNullException(orderSubmitterKey)
        End If
        Dim siteGuidKey As String = schOrderMain.Fn(Schema.WorkOrderMain.Fields.SiteGUID, False)
        Dim siteGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item(siteGuidKey))
        If siteGUID = Guid.Empty Then
            Throw New ArgumentNullException(siteGuidKey)
        End If
        ' The organization GUID is not checked against Guid.Empty; it goes straight to number
        ' generation.
        Dim ordOrgGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item(schOrderMain.Fn(Schema.WorkOrderMain.Fields.OrganizationGUID, False)))
        ' The order number is generated before any row is built, using the Work_Order component,
        ' no prefix and no random bypass.
        Dim orderNumber As String = CreateAutomaticOrderNumber(Unique.DTO.Table.AutoNumberSchema.Component.Work_Order, ordOrgGUID, "", False)

        Dim objDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim objDisplayBuilderHelper As New DisplayBuilderHelper
        ' The display schema for "WorkOrderMain.InsertUpdate", built with the caller's privileges,
        ' defines the row layout. Its first table receives the single new row.
        Dim dsDisplayStructure As DataSet = objDisplayBuilderHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkOrderMain.InsertUpdate", m_UserPrivs, Nothing)
        Dim tblOrderMain As DataTable = dsDisplayStructure.Tables(0)
        Dim drOrderMain As DataRow = tblOrderMain.NewRow()
        ' The GUID is created here rather than by the database, so it can be both stored and
        ' returned without reading the row back.
        Dim nOrderMainGUID As Guid = Guid.NewGuid()
        With drOrderMain
            .Item(Schema.WorkOrderMain.Fields.GUID.ToString()) = nOrderMainGUID
            .Item(Schema.WorkOrderMain.Fields.Order_Number.ToString()) = orderNumber
            .Item(Schema.WorkOrderMain.Fields.WorkFlowGUID.ToString()) = orderSubmitterGuid
            .Item(Schema.WorkOrderMain.Fields.SiteGUID.ToString()) = siteGUID
            ' Each of these calls copies a value only when the hash table has that key. A key that
            ' is absent leaves the column at the default value NewRow gave it.
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.AccountGUID.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.OrganizationGUID.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.OrganizationGUID.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.SwitchGUID.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.BuildingGUID.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.Contact_Name.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.Contact_Phone.ToString())
            CreateWorkOrderFromModel_SetDbValue(p_modelState, drOrderMain, Schema.WorkOrderMain.Fields.PowerGroupGUID.ToString())
            ' The creator is always the calling user from the privileges passed in, never a value
            ' from the model state.
            .Item(Schema.WorkOrderMain.Fields.Created_By_User_GUID.ToString()) = m_UserPrivs.UserGUID
            ' One captured timestamp feeds both open-date columns, so the two are exactly equal.
            Dim nOpenDateCurrent As DateTime = Now()
            .Item(Schema.WorkOrderMain.Fields.Open_Date.ToString()) = nOpenDateCurrent
            .Item(Schema.WorkOrderMain.Fields.System_Open_Date.ToString()) = nOpenDateCurrent
            .Item(Schema.WorkOrderMain.Fields.Current_Status.ToString()) = Schema.WorkOrderMain.CurrentStatus.Open
            .Item(Schema.WorkOrderMain.Fields.StatusSequence.ToString()) = 0 ' Since it is new so start with 0
            .Item(Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString()) = False
        End With
        tblOrderMain.Rows.Add(drOrderMain)

        'im using hard coded values, so quick validation is not performed on the model state
        Dim inputModelState As New ModelState("WorkOrderMain.INSERT")
        ' Do_Insert receives a fresh model state that carries only the built data set and the
        ' workflow GUID, not the caller's model state.
        inputModelState.HashTable.Add("DataSet", dsDisplayStructure)
        inputModelState.HashTable.Add("WorkFlowGUID", orderSubmitterGuid)

        Me.Do_Insert(inputModelState)

        ' Returns the GUID generated before the insert, not a value read back from the database.
        Return nOrderMainGUID

    End Function

    ''' <summary>
    ''' Copies one hash table entry into the same-named column when the key exists. If the key
    ''' exists but the row has no such column, the DataRow indexer throws an ArgumentException.
    ''' </summary>
    Private Sub CreateWorkOrderFromModel_SetDbValue(ByVal p_modelState As ModelState, ByVal drWorkOrder As DataRow, ByVal key As String)
        If p_modelState.HashTable.Contains(key) Then
            drWorkOrder(key) = p_modelState.HashTable.Item(key)
        End If
    End Sub

    ''' <summary>
    ''' Creates one order for each package of the project in the first row of the "DataSet" table.
    ''' Packages come from "SecondaryDataset" if present, otherwise they are loaded by the "GUID"
    ''' entry; with neither, an error is raised. Any exception, including that one, is logged and
    ''' rethrown wrapped in a generic Exception. An error part-way through leaves the orders already
    ''' created in place.
    ''' </summary>
    Friend Sub CreateOrdersFromProject(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        Try
            m_UserPrivs = p_userPrivs

            ' The model state must hold a DataSet under "DataSet", whose first table's first row
            ' is the project.
            Dim tblProject As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
            Dim tblPackages As DataTable

            If p_modelState.HashTable.Contains("SecondaryDataset") Then
                tblPackages = CType(p_modelState.HashTable("SecondaryDataset"), DataSet).Tables(0)
            ElseIf p_modelState.HashTable.Contains("GUID") Then
                'Need to load packages
                Dim projectGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
                ' Loads the package list from WorkPackageList, filtered where GUID equals the
                ' project GUID taken from the model state.
                tblPackages = MyBase.DoSelectWithoutDisplay("WorkPackageList", New Unique.Utilities.Search.Item("GUID", "=", projectGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None), True, Nothing, 0, "*", Nothing, False)
            Else
                Throw New ArgumentException("No parameters were provided to determine the package or packages to create work orders for.")
            End If

            Dim objDAOHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
            Dim schemaProject As New Unique.CAIRS.Common.Schema.WorkProject()
            Dim schemaPackage As New CAIRS.Common.Schema.View.WorkPackageList()
            Dim transferSetOrderNumber As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.WorkProject.DTOBasic)
            ' The first project row is mapped into a DTO. Its GeneralOrderNumber drives the
            ' sub-order numbers of every package.
            Dim dtoProject As Unique.DTO.Table.WorkProject.DTOBasic = transferSetOrderNumber.TransferFromDataRow(tblProject.Rows(0))
            ' The sub-order number command is built once per project and shared by every
            ' CreateOrderFromProject call in the loop.
            Dim dcMainOrderNumberCommand As DbCommand = Me.FindSubOrderNumbersCommand(dtoProject.GeneralOrderNumber, objDAOHelper)

            Dim outputFieldName As String = Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.OrderGUID.ToString()
            Const inputFieldName As String = "GUID"
            Dim inputFieldValue As Guid
            ' The ordinal is looked up once. If the package table has no "GUID" column, Columns
            ' returns Nothing and reading Ordinal throws.
            Dim inputFieldIndex As Integer = tblPackages.Columns(inputFieldName).Ordinal
            Dim destinationTable As String = "WorkPackageList"
            Dim outputFieldValue As Object

            For Each drPackage As DataRow In tblPackages.Rows

                ' A DBNull package GUID fails this CType cast, which ends the whole run through
                ' the outer Catch.
                inputFieldValue = CType(drPackage(inputFieldIndex), Guid)

                'check if this order has an order guid.
                outputFieldValue = Me.ExecuteScalarByRecord(objDAOHelper, destinationTable, outputFieldName, inputFieldValue, "GUID", False)

                'If the order has already been created, skip it.
                If GuidHelper.IsGuidValueEmpty(outputFieldValue) Then
                    'Create Order
                    Dim orderGuid As Guid = Me.CreateOrderFromProject(p_modelState, objDAOHelper, dtoProject.GeneralOrderNumber, drPackage, dtoProject, schemaProject, schemaPackage, dcMainOrderNumberCommand)
                    ' Attachment errors are logged and swallowed inside
                    ' SaveWorkPackageFileAttachment. An exception from SendEmails is not caught
                    ' before the outer Catch, so it stops the remaining packages from being
                    ' processed.
                    SaveWorkPackageFileAttachment(drPackage, orderGuid)
                    SendEmails(orderGuid, p_userPrivs)

                    ' Stores the new order GUID in the in-memory package row, so the list handed
                    ' back shows which packages now have orders.
                    drPackage(schemaPackage.Fn(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.OrderGUID, False)) = orderGuid
                End If
            Next

            ' The whole package table goes back to the caller, including rows that already had
            ' orders and were skipped.
            p_modelState.HashTable("WorkPackageSelectionList") = tblPackages

        Catch ex As Exception
            ' The exception is logged first, then wrapped, with the original kept as the inner
            ' exception.
            Unique.Framework.Logging.StandardActions.LogServiceException(ex, "Create Orders for Project", EventLogEntryType.Error, "Subscriber Portal - portal.example", 0, Nothing)
            Throw New Exception("Failed to create orders for project.  This error has been logged.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends new order emails
    ''' </summary>
    ''' <param name="workOrderGuid">the guid of the newly created work order.</param>
    Private Sub SendEmails(ByVal workOrderGuid As Guid, ByVal userPrivs As Privileges)
        ' Loads an email DTO for the new order, collects the users in the order's current work
        ' center as seen with the given privileges, and sends them the new-order email.
        Dim emails As New EmailWorkOrder
        Dim woDto As New DAO.EmailDto.WorkOrder(workOrderGuid)
        Dim usersInWorkCenter As List(Of Guid) = woDto.UsersInCurrentWorkCenter(userPrivs)
        emails.NewWorkOrderEmail(woDto, usersInWorkCenter)
    End Sub

    ''' <summary>
    ''' Moves file attachments from the package, identified by its "GUID" column, to the new work
    ''' order. A failure is only logged, so order creation carries on without the attachments.
    ''' </summary>
    Private Sub SaveWorkPackageFileAttachment(ByVal package As DataRow, ByVal workorderGuid As Guid)
        Try
            Dim packageGuid As Guid = GuidHelper.ObjectToGuid(package("GUID"))
            NoteLibrary.MoveFileAttachments(packageGuid, workorderGuid)
        Catch ex As Exception
            LogToServiceExceptionLog(ex, "Error saving the file attachemnt from the portal in: SaveWorkPackageFileAttachment")
        End Try
    End Sub

    ''' <summary>
    ''' Builds and inserts the order for one package, then links the package to it. Values are
    ''' applied in layers: project DTO defaults first, then non-empty overrides read from the
    ''' package's stored fields, then extension fields. It depends on m_UserPrivs having been set by
    ''' the caller, and it overwrites the order number, order GUID and trouble flag entries in
    ''' p_modelState.
    ''' </summary>
    Private Function CreateOrderFromProject(ByVal p_modelState As ModelState, ByVal p_daoHelper As DAOHelper, ByVal projectNumber As String, ByVal drPackage As DataRow, ByVal dtoProject As Unique.DTO.Table.WorkProject.DTOBasic, ByVal schProject As Unique.CAIRS.Common.Schema.WorkProject, ByVal schPackage As CAIRS.Common.Schema.View.WorkPackageList, ByVal dcMainOrderCommand As DbCommand) As Guid
        Dim workFlowGuid As Guid = Me.GetWorkFlowGuidFromPackage(p_daoHelper, schPackage, drPackage)

        Dim isTrouble As Boolean = Me.LoadIsTroubleWorkFlow(workFlowGuid)

        Dim packageGuid As Guid = GuidHelper.ObjectToGuid(drPackage(schPackage.Fn(Schema.View.WorkPackageList.Fields.PackageGUID, False)))
        Dim workFlowDaysToComplete As Integer = Me.GetWorkFlow_DaysToCompletion(p_daoHelper, workFlowGuid)
        ' A workflow returning 0 days falls back to 7. For example, a project opened on day D gets
        ' D plus 7 days in column 23 below.
        If workFlowDaysToComplete = 0 Then
            workFlowDaysToComplete = 7
        End If
        ' The sub-order number is derived from the project number through the shared command built
        ' by the caller.
        Dim orderNumber As String = Me.CreateSubOrderNumber(projectNumber, dcMainOrderCommand, p_daoHelper)

        Dim objDAOHelper As DAOHelper = p_daoHelper
        Dim objDisplayBuilderHelper As New DisplayBuilderHelper
        Dim dsDisplayStructure As DataSet = objDisplayBuilderHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkOrderMain.InsertUpdate", m_UserPrivs, Nothing)
        Dim tblOrderMain As DataTable = dsDisplayStructure.Tables(0)
        Dim drOrderMain As DataRow = tblOrderMain.NewRow()
        Dim nOrderMainGUID As Guid = Guid.NewGuid()

        'schema for expanded fields (used to help get the desired values for the grabbing packagefields)
        Dim schPackageFields As New Schema.WorkPackageFields

        'now start grabbing the packagefields for the packageGuid
        'using expanded fields for auto number generation
        Dim packageFieldsFilter As New Unique.Utilities.Search.Item(schPackageFields.Fn(Schema.WorkPackageFields.Fields.WorkOrderPackageGUID, False), "=", packageGuid, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)
        ' Each row returned here is one stored field name and value pair for this package.
        Dim tblPkgFields As DataTable = MyBase.DoSelectWithoutDisplay(schPackageFields.TableName, packageFieldsFilter, True, Nothing, 0, "*", Nothing, False)
        Dim accountGuid As Guid = Guid.Empty
        Dim buildingGuid As Guid = Guid.Empty
        Dim contactName As String = ""
        Dim contactPhone As String = ""
        Dim orderOrgGuid As Guid = Guid.Empty
        Dim siteGuid As Guid = Guid.Empty
        Dim organizationGuid As Guid = Guid.Empty
        Dim assetGuid As Guid = Guid.Empty
        Dim streetGuid As Guid = Guid.Empty
        Dim tcoGuid As Guid = Guid.Empty
        Dim orderOrgFieldName As String
        Dim orderSubmitterGuid As Guid = Guid.Empty
        Dim dictExtensionFields As New Dictionary(Of String, String)

        ' A Nothing or empty result leaves every override at Guid.Empty or "", so all project
        ' defaults stand.
        If tblPkgFields IsNot Nothing AndAlso tblPkgFields.Rows.Count > 0 Then
            For Each drPkgField As DataRow In tblPkgFields.Rows
                ' The checks below are independent If blocks, not an ElseIf chain, so one field
                ' name can set more than one variable. A later row with the same name overwrites
                ' an earlier one.
                orderOrgFieldName = CType(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Field_Name, False)), String)
                ' check to make sure the field is the right one for accountGuid
                If orderOrgFieldName = Schema.WorkProject.Fields.AccountGUID.ToString Then
                    accountGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If
                ' check to make sure the field is the right one for building Guid
                If orderOrgFieldName = schProject.Fn(Schema.WorkProject.Fields.BuildingGuid, False) Then
                    buildingGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If
                ' check to make sure the field is the right one for ContactName
                If orderOrgFieldName.ToUpper.Contains("CONTACT") AndAlso orderOrgFieldName.ToUpper.Contains("NAME") Then
                    contactName = drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)).ToString.Trim
                End If
                ' check to make sure the field is the right one for ContactPhone
                If orderOrgFieldName.ToUpper.Contains("CONTACT") AndAlso orderOrgFieldName.ToUpper.Contains("PHONE") Then
                    contactPhone = drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)).ToString.Trim
                End If

                ' check to make sure the field is the right one for tcoGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.TCOGUID.ToString Then
                    tcoGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for orderOrgGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.OrganizationGUID.ToString Then
                    orderOrgGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for siteGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.SiteGUID.ToString Then
                    siteGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for organizationGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.OrganizationGUID.ToString Then
                    organizationGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for assetGuid
                If orderOrgFieldName = Schema.WorkProject.Fields.SwitchGUID.ToString Then
                    assetGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for streetGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.StreetGUID.ToString Then
                    streetGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check to make sure the field is the right one for orderSubmitterGuid
                If orderOrgFieldName = Schema.WorkOrderMain.Fields.Created_By_User_GUID.ToString Then
                    orderSubmitterGuid = GuidHelper.TryCastGuid(drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)))
                End If

                ' check for any fields that belong to extensions
                If orderOrgFieldName.Contains("Order_Trouble_Misc") Then
                    If drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)).ToString.Trim <> "" Then
                        dictExtensionFields.Add(orderOrgFieldName, drPkgField(schPackageFields.Fn(Schema.WorkPackageFields.Fields.Value, False)).ToString.Trim)
                    End If
                End If

            Next
        End If

        ' Assignment order decides the result. Project defaults are written first, package
        ' overrides after them, and extension fields last, so for a shared column the later value
        ' wins.
        With drOrderMain
            ' Column 4 is addressed by ordinal, so this relies on the column order of the
            ' "WorkOrderMain.InsertUpdate" display schema.
            .Item(4) = drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.Package_Name.ToString())
            .Item(Schema.WorkOrderMain.Fields.GUID.ToString()) = nOrderMainGUID
            .Item(Schema.WorkOrderMain.Fields.Order_Number.ToString()) = orderNumber
            .Item(Schema.WorkOrderMain.Fields.WorkFlowGUID.ToString()) = workFlowGuid
            .Item(Schema.WorkOrderMain.Fields.SiteGUID.ToString()) = dtoProject.SiteGUID
            .Item(Schema.WorkOrderMain.Fields.OrganizationGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.OrganizationGUID)
            ' After these two lines OrganizationGUID holds the project's SubscriberGUID, unless a
            ' package field overrides it further down.
            .Item(Schema.WorkOrderMain.Fields.OrganizationGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.SubscriberGUID)
            .Item(Schema.WorkOrderMain.Fields.SwitchGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.SwitchGUID)
            If buildingGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.BuildingGUID.ToString()) = buildingGuid
            Else
                .Item(Schema.WorkOrderMain.Fields.BuildingGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.BuildingGUID)
            End If
            ' A blank or missing package contact falls back to the project's contact; the phone
            ' below follows the same rule.
            If contactName = "" Then
                .Item(Schema.WorkOrderMain.Fields.Contact_Name.ToString()) = dtoProject.ContactName
            Else
                .Item(Schema.WorkOrderMain.Fields.Contact_Name.ToString()) = contactName
            End If
            If contactPhone = "" Then
                .Item(Schema.WorkOrderMain.Fields.Contact_Phone.ToString()) = dtoProject.ContactPhone
            Else
                .Item(Schema.WorkOrderMain.Fields.Contact_Phone.ToString()) = contactPhone
            End If
            .Item(Schema.WorkOrderMain.Fields.Created_By_User_GUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.CreatedByUserGUID)
            .Item(Schema.WorkOrderMain.Fields.TitleCode.ToString) = drPackage(Schema.View.WorkPackageList.Fields.Package_Name.ToString())
            ' The business open date comes from the project, while the system open date is the
            ' moment of creation.
            .Item(Schema.WorkOrderMain.Fields.Open_Date.ToString()) = dtoProject.ProjectOpenDate
            .Item(Schema.WorkOrderMain.Fields.System_Open_Date.ToString()) = Now
            .Item(Schema.WorkOrderMain.Fields.Current_Status.ToString()) = Schema.WorkOrderMain.CurrentStatus.Open
            .Item(Schema.WorkOrderMain.Fields.StatusSequence.ToString()) = 0 ' Since it is new so start with 0
            .Item(Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString()) = isTrouble
            ' Column 23 is addressed by ordinal and set to the project open date plus the
            ' workflow's days to completion, after the fallback to 7 above.
            .Item(23) = DateAdd(DateInterval.Day, workFlowDaysToComplete, dtoProject.ProjectOpenDate)
            'If account guid was found in the extension fields use that value, else use the default
            If accountGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.AccountGUID.ToString()) = accountGuid
            Else
                .Item(Schema.WorkOrderMain.Fields.AccountGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.AccountGUID)
            End If
            'If TCO Guid was found in the extension fields use that value, else use the default
            If tcoGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.TCOGUID.ToString()) = tcoGuid
            Else
                .Item(Schema.WorkOrderMain.Fields.TCOGUID.ToString()) = GuidHelper.GuidToDbObject(dtoProject.TCOGuid)
            End If

            ' Each override applies only when its package field yielded a non-empty GUID;
            ' otherwise the project default written above remains.
            If orderOrgGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.OrganizationGUID.ToString()) = orderOrgGuid
            End If
            If siteGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.SiteGUID.ToString()) = siteGuid
            End If
            If organizationGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.OrganizationGUID.ToString()) = organizationGuid
            End If
            If assetGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.SwitchGUID.ToString()) = assetGuid
            End If
            If streetGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.StreetGUID.ToString()) = streetGuid
            End If
            If orderSubmitterGuid <> Guid.Empty Then
                .Item(Schema.WorkOrderMain.Fields.Created_By_User_GUID.ToString()) = orderSubmitterGuid
            End If
            'Check for extension fields values
            For Each extensionField As KeyValuePair(Of String, String) In dictExtensionFields
                ' Each extension field name must match a column of the display table, or the
                ' indexer throws and the order is not inserted.
                .Item(extensionField.Key) = extensionField.Value
            Next
        End With
        tblOrderMain.Rows.Add(drOrderMain)

        Dim orderModelState As New ModelState("WorkOrderMain.INSERT")
        orderModelState.HashTable.Add("DataSet", dsDisplayStructure)
        orderModelState.HashTable.Add("WorkFlowGUID", workFlowGuid)

        Me.Do_Insert(orderModelState)
        ' Runs after the insert, with the new order GUID and the package row.
        CheckForRelatedRecords(nOrderMainGUID, drPackage)

        'update the workorderGuid column for packageGuid in workpackages table
        Dim workProjectPackage As New WorkOrderProjectPackage
        ' Reads the package GUID from the package row's "GUID" column; a DBNull value fails this
        ' cast.
        Dim guidPackage As Guid = CType(drPackage(Schema.WorkPackage.Fields.GUID.ToString()), Guid)
        ' If no package row is updated, an exception is thrown, even though the order row was
        ' already inserted above.
        If workProjectPackage.UpdateOrderGuidInPackage(p_daoHelper, guidPackage, nOrderMainGUID) = 0 Then
            Throw New UniqueException(String.Concat("Error trying to update Project Package ", guidPackage.ToString, "."))
        End If

        ' These keys are overwritten on every call, so after a multi-package run they hold the
        ' values of the last order created.
        p_modelState.HashTable(Schema.View.WorkPackageList.Fields.Order_Number.ToString()) = orderNumber
        p_modelState.HashTable(Schema.View.WorkPackageList.Fields.OrderGUID.ToString()) = nOrderMainGUID
        p_modelState.HashTable(Schema.View.WorkPackageList.Fields.Is_Trouble_Ticket.ToString()) = isTrouble
        Return nOrderMainGUID
    End Function

    ''' <summary>
    ''' Returns whether the workflow is a trouble workflow; a workflow that fails to load counts as
    ''' not trouble and returns False.
    ''' </summary>
    Private Function LoadIsTroubleWorkFlow(ByVal workFlowGuid As Guid) As Boolean
        Using objLoader As New Unique.Framework.WorkFlow.Data.WorkFlowDataLoader
            Dim wfModel As Unique.Framework.WorkFlow.Model.WorkFlowDataModel = objLoader.LoadData(workFlowGuid)
            If wfModel.IsLoaded = False Then
                Return False
            End If
            Return wfModel.DTO.IsTroubleWorkFlow
        End Using
    End Function

#End Region

End Class
