' Manages configuration package categories, using the base class for standard actions and adding
' one custom select. For the key
' "ConfigurationPackageCategory.SELECT.SelectPublicPackageCategoryBySite", it queries the
' packages-with-categories view. It returns, as a DataSet, the distinct categories of
' non-configuration-item packages that have a given package action and belong either to a given
' site or to no site.
Imports System.Data.Common
Imports Unique.CAIRS.Common

Public Class ConfigurationPackageCategory
    Inherits DAOBase

#Region " --- Class Implementation --- "

    Private Shared m_actionClass As Actions.ConfigurationPackageCategory

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Replaces the shared m_actionClass on every construction and wires the insert/update display
    ''' and the action class's list display into the helper.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.ConfigurationPackageCategory
        Dim helper As New DAO.DAOBase.DAOBaseHelper(m_actionClass, "Configuration Package Category")
        helper.SourceSchema = New Schema.ConfigurationPackageCategory
        helper.Displays.InsertUpdate = "ConfigurationPackageCategory.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "ConfigurationPackageCategory.SELECT.SelectPublicPackageCategoryBySite"
                SelectPublicPackageCategoryBySite(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

#Region "SelectPublicPackageCategoryBySite"

    Private Sub SelectPublicPackageCategoryBySite(ByVal modelState As Utilities.ModelState)
        Dim dbHelper As New DAOHelper
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim viewSchema As New Schema.View.ConfigurationPackagesWithCategories
        ' "PackageAction" is read as an integer, and "Site_GUID" is turned into a Guid through
        ' ToString, so a missing or non-GUID site value throws before any SQL is built.
        Dim packAction As Integer = CInt(modelState.HashTable("PackageAction"))
        Dim siteGUID As Guid = New Guid(modelState.HashTable("Site_GUID").ToString())
        ' DISTINCT over category GUID and name yields one row per category, even when many
        ' packages share that category.
        cmdBuilder.AddRawSQLText("Select Distinct ")
        cmdBuilder.addrawsqltext(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.PackageCategoryGUID))
        cmdBuilder.addcommatoSQLtext()
        cmdBuilder.addrawsqltext(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.Configuration_Package_Category))

        cmdBuilder.addrawsqltext(" FROM ")
        cmdBuilder.addrawsqltext(viewSchema.ViewName)

        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.IsConfigurationItem), "=", False, DbType.Boolean)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.Package_Action), "=", packAction, DbType.Int32)
        ' The parentheses keep the OR apart from the ANDs: for site S, a row matches when its
        ' SiteGuid is S or null, and it still must be a non-configuration item with the requested
        ' action.
        cmdBuilder.AddRawSQLText(" AND (")
        cmdBuilder.AddSQLExpression(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.SiteGuid), "=", siteGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(" OR ")
        cmdBuilder.AddSQLExpression(viewSchema.Fn(Schema.View.ConfigurationPackagesWithCategories.Fields.SiteGuid), " IS ", DBNull.Value, DbType.Guid)
        cmdBuilder.AddRawSQLText(")")


        Dim dsEmployes As New DataSet
        Dim cmdEmployee As DbCommand = cmdBuilder.BuildDbCommand()
        dsEmployes = dbHelper.DB.ExecuteDataSet(cmdEmployee)

        modelState.HashTable("DataSet") = dsEmployes

    End Sub

#End Region
#End Region

End Class
