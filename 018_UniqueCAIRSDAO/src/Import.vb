' Data access for import projects. Both insert-begin and select add a dropdown table of distinct
' connection strings to the model state's DataSet, optionally limited to projects with a given
' action. Delete removes the project's field and dependency associations, and only then does the
' base delete remove the project row.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Cairs.BusinessEntity

Public Class Import
    Inherits DAOBase

#Region " Settings "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Common.Actions.Import, "Import")
        daoSettings.PrimarySortField = ImportProject.Fields.ProjectName.ToString

        daoSettings.SourceSchema = New ImportProject
        daoSettings.Displays.InsertUpdate = "Import.InsertUpdate"
        daoSettings.Displays.List = "Import.List"

        Return daoSettings
    End Function
#End Region

#Region " Connection String Selector "

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)

        MyBase.DoInsertBegin(p_modelState)
        ' AddConnStringDDL adds to HashTable("DataSet"), so it must run after the base call; if no
        ' DataSet is stored there, the Tables.Add call fails.
        AddConnStringDDL(p_modelState)

    End Sub

    Private Sub AddConnStringDDL(ByVal p_ModelState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper
        Dim cn As DbConnection = daoHelper.DB.CreateConnection
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ip As New Common.Schema.ImportProject
        ' The connection string serves as both ValueKEY and DataVALUE, so the dropdown shows and
        ' returns the same text, and DISTINCT drops repeated strings.
        daoCB.AddRawSQLText("SELECT DISTINCT ")
        daoCB.AddRawSQLText(ip.Fn(ImportProject.Fields.ConnString))
        daoCB.AddRawSQLText(" AS ValueKEY")
        daoCB.AddCommaToSQLText()
        daoCB.AddRawSQLText(ip.Fn(ImportProject.Fields.ConnString))
        daoCB.AddRawSQLText(" AS DataVALUE")
        daoCB.AddRawSQLText(" FROM ")
        daoCB.AddRawSQLText(ImportProject.TblName)

        ' When a restricting action class name is supplied, only projects with that Action value
        ' contribute connection strings.
        If p_ModelState.HashTable.Contains("RestrictedActionClassName") Then
            daoCB.AddRawSQLText(" WHERE ")
            daoCB.AddSQLExpression(ip.Fn(ImportProject.Fields.[Action]), "=", p_ModelState.HashTable("RestrictedActionClassName").ToString, DbType.String)
        End If

        ' The table is named "DropDown_" plus the ConnString field name, and the display layer
        ' looks up the dropdown by that name.
        Dim importProjT As DataTable = daoHelper.FillDataTable(daoCB.BuildDbCommand(True), "DropDown_" + ImportProject.Fields.ConnString.ToString)
        DirectCast(p_ModelState.HashTable("DataSet"), DataSet).Tables.Add(importProjT)
    End Sub

#End Region

#Region " Specific Deletes on the related records "
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper
        Dim cn As DbConnection = daoHelper.DB.CreateConnection
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim ifa As New Common.Schema.ImportFieldAssoc
        Dim importProjGUID As Guid
        ' A GUID entry that is not a Guid is reported with a fixed message instead of the cast
        ' error.
        Try
            importProjGUID = DirectCast(p_ModelState.HashTable("GUID"), Guid)
        Catch ex As Exception
            Throw New Exception("Import Project GUID not found")
        End Try

        'ImportFieldAssoc
        daoCB.AddRawSQLText("DELETE FROM ")
        daoCB.AddRawSQLText(ImportFieldAssoc.TblName)
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddSQLExpression(ifa.Fn(ImportFieldAssoc.Fields.ImportProjGUID), "=", importProjGUID, DbType.Guid)

        ' The association rows are deleted first, each with its own command, so that no
        ' association rows remain pointing at the project when the base delete removes it.
        daoHelper.DB.ExecuteNonQuery(daoCB.BuildDbCommand)

        'ImportDependencyAssoc

        daoCB = New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCB.AddRawSQLText("DELETE FROM ")
        daoCB.AddRawSQLText(ImportDependencyAssoc.TblName)
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddSQLExpression(ImportDependencyAssoc.Fields.ImportProjGUID.ToString, "=", importProjGUID, DbType.Guid)

        daoHelper.DB.ExecuteNonQuery(daoCB.BuildDbCommand)

        MyBase.DoDelete(p_ModelState)
    End Sub
#End Region

#Region " Select Do Methods "
    ''' <summary>
    ''' On select, the connection-string dropdown is added after the base select has loaded the
    ''' record.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        AddConnStringDDL(p_modelState)
    End Sub
#End Region

End Class
