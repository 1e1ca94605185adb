Public Class FrmRateGroupMain : Inherits FrmGenericEditMain

#Region " Custom keys "
    Private Class CustomKeys
        Public Const RateGroup As String = "Rate Group"
    End Class
#End Region

#Region " Instance variables "
    Private m_frmRateGroupDetail As FrmRateGroupDetail
    Private m_sender As Object
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs
#End Region

#Region " New "
    ''' <summary>
    ''' Rate group has no properties in the data dictionary and no specializations.
    ''' Simply constructs the BO and passes it onto its parent.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, Optional ByVal limitByDisplayOption As Boolean = False)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BillingAccount, GetSettings(displayOption, limitByDisplayOption), deleteFunction)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Overrides "

    ''' <summary>
    ''' By casting the <see cref="FrmGenericEditMain.m_frmDetails"/> member variable,
    ''' this code segment helps to reduce the amount of illegible casts in the code below
    ''' </summary>
    Private ReadOnly Property FrmDetails() As FrmRateGroupDetail
        Get
            Return CType(m_frmDetails, FrmRateGroupDetail)
        End Get
    End Property

    ''' <summary>
    ''' Creates the UI details.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Kept in a typed field so SaveAll can call DoSave without a cast.
        Me.m_frmRateGroupDetail = New FrmRateGroupDetail(m_deleteFunction)

        Return m_frmRateGroupDetail
    End Function

    ''' <summary>
    ''' Passes upwards the relatively invariant settings required by all specializations.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long, ByVal limitByDisplayOption As Boolean) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper(CustomKeys.RateGroup, displayOption)
        Return settings
    End Function

    ''' <summary>
    ''' Commits the lists and individual controls.
    ''' </summary>
    ''' <param name="closeAfterSave">If TRUE form closes immediately after save, if FALSE then form remains in edit mode.</param>
    ''' <returns>TRUE if SUCCESS FALSE otherwise</returns>
    ''' <remarks></remarks>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' The rate group header is saved first; a failed save returns False before the detail
        ' form's own DoSave runs.
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then Return False
        End If

        ' Called whether or not the header changed, so edits held only by the detail form are
        ' still saved. The field is set in CreateDetailsForm.
        m_frmRateGroupDetail.DoSave()

        InitCallBack()

        ' The form closes only once both saves have run; with False it stays open in edit mode.
        If closeAfterSave Then
            Me.Close()
        End If

        Return True

    End Function

#End Region

End Class
