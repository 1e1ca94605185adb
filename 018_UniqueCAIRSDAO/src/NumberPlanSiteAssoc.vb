' Configures data access for number plan site associations. The helper gets the association schema
' as its source and the InsertUpdate display, while listing and sorting keep their defaults.
Imports Unique.DTO.View

Public Class NumberPlanSiteAssoc
    Inherits DAOBase

#Region "Settings"
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim actionClass As CAIRS.Common.Actions.NumberPlanSiteAssoc = New CAIRS.Common.Actions.NumberPlanSiteAssoc
        Dim settings As DAOBaseHelper = New DAOBaseHelper(actionClass, "Number Plan Site Association (Import)")
        settings.SourceSchema = New CAIRS.Common.Schema.NumberPlanSiteAssociation
        settings.Displays.InsertUpdate = "NumberPlanSiteAssoc.InsertUpdate"
        Return settings
    End Function
#End Region


End Class
