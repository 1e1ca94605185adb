Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.ClientFacade
Imports Unique.Cairs

Public Class FrmCustomFieldMain

	Inherits FrmGenericEditMain

    ''' <summary>
    ''' GetSettings must be Shared because it is called in the MyBase.New argument list, before the
    ''' instance exists.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback)
        ' p_callBack is a callback to the menu form, so the details form can callback to it *Must have One*
        ' Parameter 2 defines what an insert will generate
		MyBase.New(p_callBack, "WorkFlowCustomField.INSERT.BEGIN", "WorkFlowCustomField.INSERT", "WorkFlowCustomField.SELECT", "WorkFlowCustomField.UPDATE", Nothing, GetSettings)
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' Delete works on whatever has focus. With the field editor active it deletes the custom
    ''' field; otherwise it deletes the selected drop-down values.
    ''' </summary>
    Friend Overrides Sub Delete()
        If FrmDetails.CustomFieldHasFocus Then
            MyBase.Delete()
        Else
            FrmDetails.TreeController.DeleteSelectedRows(True)
        End If
    End Sub

    ''' <summary>
    ''' CreateDetailsForm builds a FrmCustomFieldDetails, so this cast expects that form.
    ''' </summary>
    Private ReadOnly Property FrmDetails() As FrmCustomFieldDetails
        Get
            Return CType(Me.m_frmDetails, FrmCustomFieldDetails)
        End Get
    End Property

	''' <summary>
	''' Get any special setup for this class, but don't waste time if there are none this time
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Return New ControlUtilities.UltraToolbar.ToolHelper("Custom Fields", 0L)
    End Function

    ''' <summary>
    ''' Create a Help for making new detail forms
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCustomFieldDetails(m_deleteFunction)
    End Function

    Protected Overrides Sub UpdatingFormCaption(ByVal e As CAIRS.FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        ' The caption follows the field's Name column.
        If e.UpdateCaptionByColumnName(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Fields.Name.ToString, False, False) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Gets the list of actions for the entity modeled in this form
    ''' </summary>
    ''' <returns>ActionSecurityGroup</returns>
    ''' <remarks>Overridden by subclasses</remarks>
    Public Shared Function RelatedActions() As ActionSecurityGroup
        Dim actions As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkFlowCustomField)
        Dim actionSetName As String = "WorkFlowCustomField"
        ' drop down values sub-form is on a 1 to many relationship with custom field, and has a recGUID, so inserts are basic
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.WorkFlowCustomDropDownValues, actionSetName)
 
        Return actions

    End Function

End Class
