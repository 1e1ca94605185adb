#Region "  Comment  "
'History
'***********************************************************************************
'Date		*	Problem	    *	Modification Description
'-----------------------------------------------------------------------------------
'02/22/08	*	11290	    *	Initial
'
#End Region

#Region "  Imports  "
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.DAOBase

#End Region

Public Class UserRelatedRecordLogDetail
    Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings)
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        ' Built with a name and Options.None instead of an action object, unlike the other
        ' settings builders here.
        Dim settingsTmp As New DAOBaseHelper("Record Activity Log Details", DAOBase.DAOBaseHelper.Options.None)
        settingsTmp.Actions.ListKey = "UserRelatedRecordLogDetail.LIST"
        ' No direction is appended, so records are sorted on Activity_Date in its default order
        ' rather than newest first.
        settingsTmp.PrimarySortField = Common.Schema.View.UserActivityLogRecordDetailList.Fields.Activity_Date.ToString
        settingsTmp.Displays.List = "UserActivityLogRelatedGuidDetail.List"
        Return settingsTmp
    End Function
    ''' <summary>
    ''' Only delegates, leaving the list result exactly as the base DoList produced it.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)
    End Sub
End Class
