' Edit form for one site level, built on the generic edit form with site-level actions and a
' toolbar that hides the Save-and-New and Refresh actions. When default values are set, the level
' number is taken from a NextSiteLevel value in the details model state if one is present. Delete
' asks for confirmation, sends the level number as the key through the controller and, on success,
' runs the callback before closing the form.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmSiteLevelMain
    Inherits FrmGenericEditMain

    Public Sub New(p_callBack As Callback, displayOption As Long)
        MyBase.New(p_callBack, New Actions.SiteLevel(), GetSettings(displayOption), Nothing)
        InitializeComponent()
        EnableToolItemInGroup(m_Toolbar.UltraToolbarsManager1, "Action", "Delete", True)
    End Sub

    ''' <summary>
    ''' Parameterless constructor with no callback or toolbar settings; being private, it can only
    ''' be called from inside this class.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New ActionSetBase(), Nothing, Nothing)
        InitializeComponent()
    End Sub
    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tools As New ControlUtilities.UltraToolbar.ToolHelper("Site Level", displayOption)
        tools.HideDefaultSaveAndNewAction = True
        tools.HideRefreshAction = True
        Return tools
    End Function

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        If m_frmDetails.ValueExistsInModelState(SiteLevel.KeyFields.NextSiteLevel.ToString()) Then
            Dim nextLevel As Byte

            nextLevel = CByte(m_frmDetails.ValueInModelState(SiteLevel.KeyFields.NextSiteLevel.ToString()))
            m_frmDetails.CurrentFieldValue(SiteLevel.Fields.Level_Number.ToString()) = nextLevel
        Else
            ' With no NextSiteLevel value, the field is assigned its own current value, so the
            ' level number stays as loaded.
            m_frmDetails.CurrentFieldValue(SiteLevel.Fields.Level_Number.ToString()) = m_frmDetails.CurrentFieldValue(SiteLevel.Fields.Level_Number.ToString())
        End If

        MyBase.ShowForm_SetOtherDefaultFieldValues()
    End Sub

    Friend Overrides Sub Delete()
        Dim modelState As Unique.Utilities.ModelState
        Dim keyField As String = SiteLevel.Fields.Level_Number.ToString()

        modelState = New Unique.Utilities.ModelState(Actions.SiteLevel.Delete)

        If DisplayMessage.ShowMessage("Do you wish to delete this Site level?", MsgBoxStyle.YesNo, "Remove Site Level") = vbNo Then
            Exit Sub
        End If

        modelState.HashTable(keyField) = m_frmDetails.CurrentFieldValue(keyField)

        ' The callback and Close run only when the controller reports the delete as successful;
        ' otherwise the form stays open.
        If WinController.TransferControl(modelState, Me, True) Then
            'close this form after the delete and return to the original form that created this class
            InitCallBack()
            Me.Close()
        End If
    End Sub
End Class
