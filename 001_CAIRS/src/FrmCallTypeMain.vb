' Main edit form for call types, built on the generic edit main form with a "Call Types" toolbar
' setting. It creates the call type detail form and keeps a typed reference to it. Saving can then
' write the record and its pricing grid in order, refresh the caller through InitCallBack and
' optionally close.
Imports CAIRS.FrmGenericEditDetails
Imports CAIRS.FrmGenericEditMain
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Partial Public Class FrmCallTypeMain
    Inherits FrmGenericEditMain

    Private Class CustomKeys
        Public Const CallTypes As String = "Call Types"
    End Class

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Int64, ByVal deleteFunction As DeleteRecordDelegate, Optional limitByDisplayOption As Boolean = False)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BillingAccount(), GetSettings(displayOption, limitByDisplayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private ReadOnly Property FrmDetails() As FrmCallTypeDetail
        Get
            Return CType(m_frmDetails, FrmCallTypeDetail)
        End Get
    End Property

    ''' <summary>
    ''' Only displayOption reaches the toolbar helper, under the "Call Types" key.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Int64, limitByDisplayOption As Boolean) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tmpHelper As New ControlUtilities.UltraToolbar.ToolHelper("Call Types", displayOption)

        Return tmpHelper
    End Function

    ''' <summary>
    ''' The same instance is kept in m_frmCallTypeDetail so SaveAll can call DoSave on it.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmCallTypeDetail = New FrmCallTypeDetail(m_deleteFunction)
        Return m_frmCallTypeDetail
    End Function

    ''' <summary>
    ''' The record is saved first. If SaveDetails fails, the method returns False before the pricing
    ''' grid is saved, the callback runs or the form closes. The grid save runs even when the record
    ''' itself had no changes.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        If m_frmDetails.HasChanges Then
            If m_frmDetails.SaveDetails(True, True) = False Then
                Return False
            End If
        End If

        m_frmCallTypeDetail.DoSave()

        InitCallBack()

        If closeAfterSave Then
            Me.Close()
        End If

        Return True
    End Function

    Private m_frmCallTypeDetail As FrmCallTypeDetail
    Private m_sender As Object
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs

End Class
