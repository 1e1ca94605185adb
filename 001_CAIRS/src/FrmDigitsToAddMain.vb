' Runs the main edit window for a Digits To Add record and coordinates saving its header and
' detail grid. CreateDetailsForm keeps the FrmDigitsToAddDetail it creates, so SaveAll can save
' the header through the base details form and then the grid through DoSave. UpdatingFormCaption
' replaces the default caption with a switch name fetched by transferring control to another
' action.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CoreBase

Public Class FrmDigitsToAddMain

#Region "Form Contruction"

#Region " Form Common Code "
    ''' <summary>
    ''' This reference is kept so SaveAll can reach the detail grid's DoSave.
    ''' </summary>
    Private m_frmDigitsToAddDetail As FrmDigitsToAddDetail

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, Optional ByVal limitByDisplayOption As Boolean = False)
        MyBase.New(p_callBack, New Common.Actions.BillingAccount(), GetSettings(displayOption, limitByDisplayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmDigitsToAddDetail = New FrmDigitsToAddDetail(Me.m_deleteFunction)
        ' The base hook runs on the new detail form before it is returned to the caller.
        Me.CreateDetailsForm_AfterFormCreated(m_frmDigitsToAddDetail)
        Return m_frmDigitsToAddDetail
    End Function

    Private Class CustomKeys
        Public Const DigitsToAdd As String = "Digits To Add"
    End Class

    Private Class CustomGroup
        Public Const Show As String = "Show"
    End Class


    Private Shared Function GetSettings(ByVal displayOption As Long, ByVal limitByDisplayOption As Boolean) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim g As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(CustomKeys.DigitsToAdd, displayOption)
        Return g
    End Function

    Protected Overrides Sub UpdatingFormCaption(ByVal e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        MyBase.UpdatingFormCaption(e)
        ' The caption is marked as handled only after the base logic has run, so the switch name
        ' below can replace it.
        e.Handled = True

        'Grab the Switch name for clearification
        Dim SwitchGUID As Guid = GuidHelper.ObjectToGuid(e.Grid.Rows(0).Cells(Common.Schema.UCE_DigitsToAdd.Fields.SwitchGUID.ToString).Value)
        ' An empty SwitchGUID leaves the caption as the base logic set it.
        If SwitchGUID <> Guid.Empty Then
            Dim ModelStateSwitch As New ModelState("UCE_DigitsToAdd.LIST.SwitchName")
            ModelStateSwitch.HashTable("SwitchGUID") = SwitchGUID
            ' This runs the "UCE_DigitsToAdd.LIST.SwitchName" action with SwitchGUID in the hash
            ' table, and the name is read back from the "NewSwitchName" entry.
            WinController.TransferControl(ModelStateSwitch, Me, True)
            Dim SwitchDescription As String = CStr(ModelStateSwitch.HashTable("NewSwitchName"))
            e.NewCaption = SwitchDescription
        End If
    End Sub

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If Me.m_frmDetails.HasChanges Then
            ' A failed header save returns False before the grid is saved or the form closes.
            If Not Me.m_frmDetails.SaveDetails(True, True) Then Return False
        End If
        ' Grid rows are saved only after the header save has succeeded or was not needed.
        m_frmDigitsToAddDetail.DoSave()
        ' The callback fires only after both saves have run.
        MyBase.InitCallBack()
        If closeAfterSave Then
            Me.Close()
        End If
        Return True
    End Function
#End Region

#End Region

End Class
