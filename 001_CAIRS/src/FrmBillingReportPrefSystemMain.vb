''' <summary>
''' Hosts the generic edit list for system billing report generation preferences, fixed to one
''' billing account type chosen by the caller. The constructor turns the display option into that
''' account type. Each details form the base class creates is captured so its model-state event can
''' be handled, and the account type is written into the state before details load.
''' </summary>
Public Class FrmBillingReportPrefSystemMain
    Inherits FrmGenericEditMain

#Region " Ctor "

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BillingReportGenerationPreferenceSystem, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
        ' CByte throws OverflowException for options outside 0 to 255. For example, 3 becomes
        ' account type value 3, and the same number also went to the toolbar settings.
        Me.m_accountType = CType(CByte(displayOption), Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = ViewDetails + ".ShowItem"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("System Billing Report Generation Preferences", displayOption)
        settings.HideDefaultDeleteAction = True
        settings.HideDefaultSaveAndNewAction = True
        settings.HideRefreshAction = True

        Return settings
    End Function

#End Region

#Region " Private Fields "

    Private m_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type

    Private WithEvents m_frmDetailHandle As FrmGenericEditDetails

#End Region


    ''' <summary>
    ''' Reassigning the WithEvents field moves the handler to the newest details form, so only that
    ''' form's events are handled.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm_AfterFormCreated(ByVal frmDetails As FrmGenericEditDetails) As FrmGenericEditDetails

        Me.m_frmDetailHandle = frmDetails

        Return MyBase.CreateDetailsForm_AfterFormCreated(frmDetails)

    End Function

    Private Sub m_frmDetailHandle_LoadDetails_BuildingModelState(ByVal sender As Object, ByVal e As FrmGenericEditDetails.BuildModelStateEventArgs) Handles m_frmDetailHandle.LoadDetails_BuildingModelState

        ' For any time we create it this is the type that we want.
        e.ModelState.HashTable("AccountType") = Me.m_accountType

    End Sub

End Class
