' Builds the settings that a data-access class for configuration packages hands to its base
' constructor: list and insert/update display keys, a list-view source schema, and a primary sort
' on package name resolved through that view schema.
Imports Unique.CAIRS.Common

Public Class ConfigurationPackageWoSiteOrg : Inherits DAOBase

#Region "  Create  "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim helper As DAOBase.DAOBaseHelper
        Dim actionClass As New Common.Actions.ConfigurationPackageWoSiteOrg
        helper = New DAOBase.DAOBaseHelper(actionClass, "Configuration Package without Site Org")
        helper.Displays.List = "ConfigurationPackageWoSiteOrg.List"
        Dim s As New Schema.View.ConfigurationPackageWoSiteOrgList
        helper.SourceSchema = s
        helper.PrimarySortField = s.Fn(Schema.ConfigurationPackage.Fields.Package_Name)
        helper.Displays.InsertUpdate = "ConfigurationPackageWoSiteOrg.InsertUpdate"
        Return helper
    End Function

#End Region

End Class
