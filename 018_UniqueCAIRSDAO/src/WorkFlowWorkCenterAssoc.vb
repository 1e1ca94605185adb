' Data-access class for links between work flows and work centers, set up the same way: a shared
' GetSettings builds the DAOBaseHelper that the constructor passes to DAOBase.
Option Explicit On 
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class WorkFlowWorkCenterAssoc
    Inherits DAOBase
#Region " Overrides "

    ''' <summary>
    ''' Only forwards to the base list and adds no filtering of its own.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)
    End Sub

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim l_Settings As New DAOBaseHelper(New Actions.WorkFlowWorkCenterAssoc, "Work Flow Related Work Center")
        Dim sourceSchema As New Schema.WorkFlowWorkCenterAssociation
        l_Settings.SourceSchema = sourceSchema
        l_Settings.Displays.InsertUpdate = "WorkFlowWorkCenterAssoc.InsertUpdate"
        l_Settings.Displays.List = "WorkFlowWorkCenterAssoc.List"
        ' The parent key is the work flow, the primary sort is the work center GUID, and no
        ' secondary sort field is set.
        l_Settings.ParentGuidFieldName = sourceSchema.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGuid)
        l_Settings.PrimarySortField = sourceSchema.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)
        Return l_Settings
    End Function
#End Region

End Class
