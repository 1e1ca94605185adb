' Data-access class for work-flow time-frame records. The shared GetSettings builds a
' DAOBaseHelper holding the action, schema, display names, parent-key field and sort fields, and
' the constructor passes it to DAOBase.
Option Explicit On 
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CUtil
Imports Unique.Utilities

Public Class WorkFlowTimeFrame
    Inherits DAOBase

#Region " Overrides "

    ''' <summary>
    ''' Only forwards to the base update, so update behaviour is whatever DAOBase provides.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    ''' <summary>
    ''' Must be Shared because it runs as the argument to MyBase.New, before instance members can be
    ''' used.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim l_Settings As New DAOBaseHelper(New Actions.WorkFlowTimeFrame, "Work Flow Related Time Frame")
        Dim sourceSchema As New Schema.WorkFlowTimeFrame
        l_Settings.SourceSchema = sourceSchema
        l_Settings.Displays.InsertUpdate = "WorkFlowTimeFrame.InsertUpdate"
        l_Settings.Displays.List = "WorkFlowTimeFrame.List"
        ' Field names come from this same schema instance through Fn, so they match the
        ' SourceSchema set above.
        l_Settings.ParentGuidFieldName = sourceSchema.Fn(Schema.WorkFlowTimeFrame.Fields.WorkFlowGuid)
        l_Settings.PrimarySortField = sourceSchema.Fn(Schema.WorkFlowTimeFrame.Fields.WorkFlowGuid)
        l_Settings.SecondarySortField = sourceSchema.Fn(Schema.WorkFlowTimeFrame.Fields.Time_Frame)
        Return l_Settings
    End Function
#End Region

End Class
