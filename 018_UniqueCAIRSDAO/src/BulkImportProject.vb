' Configures a data-access object for bulk import projects and adds three custom actions on top of
' the base ones. The shared Settings function builds the helper before the base constructor runs,
' and ManageCustomActionKey sends each custom key to its handler. Unmatched keys go to the base
' class. Handlers talk to their callers through the model state's HashTable: they read "GUID" and,
' when opening a new work order, write the result under "DataSet".
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.Framework.StandardDirectory.Conventions.BulkImportValidate
Imports Unique.Framework.BulkImport
Imports Unique.Utilities.ReflectionHelper

Public Class BulkImportProject
    Inherits DAOBase

#Region "Constructors"

    ''' <summary>
    ''' Settings has to be Shared because the argument to MyBase.New is evaluated before the
    ''' instance exists, so it cannot use instance members.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings())

    End Sub

#End Region

#Region "Members"

    ''' <summary>
    ''' Shared across all instances, and reassigned by Settings each time an instance is
    ''' constructed.
    ''' </summary>
    Private Shared m_actionClass As CAIRS.Common.Actions.BulkImportProject

#End Region

#Region "Custom Overrides"
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        ' Only these three keys are handled here; every other key, including the standard ones,
        ' falls through to the base class.
        Select Case p_modelState.ActionKey
            Case "BulkImportProject.LIST.SelectForWorkOrder"
                DoSelectForWorkOrder(p_modelState)
            Case "BulkImportProject.LIST.ListForNewWorkOrder"
                DoOpenNewWorkOrder(p_modelState)
            Case "BulkImportProject.UPDATE.PendingImportRecords"
                DoUpdatePendingImportRecords(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

#End Region

#Region "Static Methods"

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New CAIRS.Common.Actions.BulkImportProject()
        Dim helper = New DAOBaseHelper(m_actionClass, "Bulk Import Project")
        Dim schema = New CAIRS.Common.Schema.BulkImportProject()
        helper.SourceSchema = schema
        helper.BilledAssignmentAssocSchema = New CAIRS.Common.Schema.BilledAssignmentBulkImportProjectAssoc()
        ' The import project identifier field serves both as the billed-assignment name field and,
        ' below, as the component name.
        helper.BilledAssignmentPrimaryNameField = schema.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.Import_Project_Identifier, False)

        helper.Displays.InsertUpdate = "BulkImportProject.InsertUpdate"
        helper.Displays.ListClass = New Display.Keys.BulkImportProject.DisplayList
        helper.ComponentName = schema.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.Import_Project_Identifier, False)

        Return helper

    End Function

#End Region


#Region "Custom Class Code"

    Private Sub DoUpdatePendingImportRecords(p_modelState As ModelState)
        ' The actual work is delegated, with the current user taken from the privileges the base
        ' class holds.
        BulkUploadSaveManager.UpdateAfterProjectChange(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    Private Sub DoSelectForWorkOrder(p_modelState As ModelState)
        Dim displayClass = New Display.Keys.BulkImportProject.DisplaySelectForWorkOrder()
        DoList(p_modelState, displayClass, True)
    End Sub

    Private Sub DoOpenNewWorkOrder(p_modelState As ModelState)

        ' The manager is created with Nothing, and the command is built and disposed inside this
        ' method.
        Dim daoManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder = daoManager.CreateCommandBuilder()
        Dim schema As New SchemaForNewWorkOrder()

        ' TOP (1) with no ORDER BY means that if a project has several default rows, only one of
        ' them, with no fixed choice, comes back.
        cmdBuilder.AddRawSQLText(
            $"SELECT TOP (1) 
                {schema.PrimaryData.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.GUID, True)}, 
                {schema.SetSpecificDefault.Fn(CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.StandardSetTemplateGUID, True)}, 
                {schema.PrimaryData.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.Import_Project_Identifier, True)}")

        ' This is requested as a left outer join, so a project with no standard-set default row
        ' still returns its GUID and identifier, with an empty template GUID.
        cmdBuilder.AddLeftOuterJoin(schema.PrimaryData.TableName, schema.PrimaryData.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.GUID, False), schema.SetSpecificDefault.TableName, schema.SetSpecificDefault.Fn(CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.BulkImportProjectGUID, False), True, Nothing, False)
        cmdBuilder.AddWhereClause()
        ' The project GUID from the model state is passed typed as DbType.Guid, not spliced into
        ' the SQL text.
        cmdBuilder.AddSQLExpression(schema.PrimaryData.Fn(CAIRS.Common.Schema.BulkImportProject.Fields.GUID, True), "=", p_modelState.HashTable("GUID"), DbType.Guid)

        Using cmd = cmdBuilder.BuildDbCommand(True)
            Dim ds = daoManager.FillManager.FillDataSet(cmd, schema.PrimaryData.TableName, False, False)
            ' The caller reads the result from "DataSet"; the table inside is named after the
            ' project table.
            p_modelState.HashTable("DataSet") = ds
        End Using

    End Sub


    ''' <summary>
    ''' Holds one schema instance per joined table so that each column name is built from the table
    ''' that owns it.
    ''' </summary>
    Private Class SchemaForNewWorkOrder
        Public PrimaryData As CAIRS.Common.Schema.BulkImportProject = New CAIRS.Common.Schema.BulkImportProject()
        Public SetSpecificDefault As CAIRS.Common.Schema.BulkImportProjectStandardSetDefault = New CAIRS.Common.Schema.BulkImportProjectStandardSetDefault()
    End Class


#End Region

End Class
