#Region "  Comment  "
'History
'***********************************************************************************
'Date		*	Problem	    *	Modification Description
'-----------------------------------------------------------------------------------
'03/08/07	*	11260	    *	Initial
'
#End Region

Imports Microsoft.VisualBasic
Imports Unique.Utilities
Imports Unique.CoreBase

Public Class UserActivityLogFieldDetail
    Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsTmp As New DAOBaseHelper(New Common.Actions.UserActivityLogFieldDetail, "Activity Log Field Detail")
        ' The field name comes from the enum member's text with " DESC" appended, so the list
        ' shows the newest activity first.
        settingsTmp.PrimarySortField = Common.Schema.View.UserActivityLogFieldDetailList.Fields.Activity_Date.ToString & " DESC"
        settingsTmp.Actions.ListKey = "UserActivityLogFieldDetail.LIST"
        settingsTmp.Displays.List = "UserActivityLogFieldDetail.List"
        Return settingsTmp
    End Function
    ''' <summary>
    ''' The base DoList fills the DataSet first. Formatting is then skipped if the model state is
    ''' null, the DataSet is missing or it holds no tables; otherwise the Activity_Date column of
    ''' the first table is shown as a date only.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)
        If p_modelState IsNot Nothing Then
            Dim resultSet As DataSet = p_modelState.HashTable("DataSet")
            If resultSet IsNot Nothing Then
                If resultSet.Tables.Count > 0 Then
                    Common.Display.Properties.ColumnDataFormat(resultSet.Tables(0).Columns(Common.Schema.View.UserActivityLogFieldDetailList.Fields.Activity_Date.ToString)) = Binding.ADONet.Properties.DataFormat.DateOnly
                End If
            End If
        End If
    End Sub
End Class
