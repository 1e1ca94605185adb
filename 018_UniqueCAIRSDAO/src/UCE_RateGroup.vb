' Configures the base data access class for rate groups with the "Rate Group" label, the
' UCE_RateGroups schema, both display names, and Rate_Group as the primary sort. The shared
' GetSettings builds these settings as the argument to the base constructor.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.DAO
Imports Unique.Utilities.Connections
Imports Unique.Utilities.Search
Imports Unique.CoreBase.DataObjectBase
Imports Unique.Utilities.Schema
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.DirectoryServices
Imports Unique.Utilities.ModelStateData

Public Class UCE_RateGroup
	Inherits DAOBase

#Region "    Construction    "

       Public Sub New()
           MyBase.New(GetSettings)
       End Sub

       Private Shared Function GetSettings() As DAOBaseHelper
           Dim p As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.UCE_RateGroup, "Rate Group")
           p.SourceSchema = New Common.Schema.UCE_RateGroups
           p.PrimarySortField = Common.Schema.UCE_RateGroups.Fields.Rate_Group.ToString
           p.Displays.InsertUpdate = "UCE_RateGroup.InsertUpdate"
           p.Displays.List = "UCE_RateGroup.List"
           Return p
       End Function

#End Region

End Class
