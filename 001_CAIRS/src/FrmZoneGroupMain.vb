' Hosts the zone group editor on top of the generic edit main form, passing the base a new
' BillingAccount and toolbar settings keyed by the zone group name. The base form obtains its
' details form through CreateDetailsForm, which also keeps a typed reference to it. SaveAll uses
' that reference to finish a save once any pending detail changes have been saved.
Option Explicit On

Imports CAIRS.Common
Imports CAIRS.Common.Session
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Character
Imports Unique.CAIRS.Common.Session.State
Imports Unique.CAIRS.Common.Commands
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Base
Imports Unique.UtilityBase
Imports Unique.CAIRS.PresentationLayer.Events
Imports Unique.CAIRS.Common.Events

Partial Public Class FrmZoneGroupMain
    Inherits FrmGenericEditMain

#Region " Windows Form Designer generated code "


    Public Sub New(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, Optional limitByDisplayOption As Boolean = False)

        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before
        ' instance members can be used.
        MyBase.New(p_callBack, New BillingAccount(), GetSettings(displayOption, limitByDisplayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_frmZoneGroupDetail As FrmZoneGroupDetail
    Private m_sender As Object
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs

    Private ReadOnly Property FrmDetails As FrmZoneGroupDetail
        Get
            Return m_frmDetails
        End Get
    End Property

#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The typed field lets SaveAll call DoSave, which the base details type is not shown to
        ' offer.
        m_frmZoneGroupDetail = New FrmZoneGroupDetail(m_deleteFunction)
        Return m_frmZoneGroupDetail
 
     End Function
    Private Class CustomKeys
        Public Const zoneGroup As String = "Zone Group"
    End Class
    Private Shared Function GetSettings(displayOption As Long, limitByDisplayOption As Boolean) As ControlUtilities.UltraToolbar.ToolHelper
        ' The toolbar settings come from the "Zone Group" key and the caller's displayOption.
        Dim toolSettings As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper(CustomKeys.zoneGroup, displayOption)
        Return toolSettings
    End Function
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean

        ' If there are pending changes and SaveDetails fails, the method returns False, so DoSave,
        ' InitCallBack and Close never run.
        If m_frmDetails.HasChanges Then
            ' It has already been validated - skip validation
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If
        End If

        m_frmZoneGroupDetail.DoSave()
        InitCallBack()

        ' The form closes only after the whole save sequence has finished.
        If closeAfterSave Then
            Close()
        End If
        Return True
    End Function

End Class
