' Lists late payment notice templates through the list action "LatePaymentNoticeMain.LIST". Each
' record opens in FrmEditDocumentTemplateMain, built from a LatePaymentNoticeBody and a
' LatePayment, with the edit action set below. AddNewNotice passes Guid.Empty to EditRecord.
Imports CAIRS.ControlUtilities.GenericListOf
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Document
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class FrmLatePaymentNoticeTemplateListDetail
    Inherits FrmGenericListDetails

    Public Sub New()

        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("LatePaymentNoticeMain.LIST", Nothing, Nothing, Nothing, Nothing, "Late Payment Notice Templates"), True, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(treeController As UniqueGridTreeController, p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' Set before the base call, so the base's handling of the controller already sees the
        ' swapped layout.
        treeController.SwapCelltoRow = True
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' CloseCallBack is handed over as the window's callback, and the actions come from
        ' EditRecordActionset.
        Return New FrmEditDocumentTemplateMain(New FrmGenericEditMain.Callback(AddressOf CloseCallBack), EditRecordActionset, New LatePaymentNoticeBody, New LatePayment, True)
    End Function

    Protected Overrides Function EditRecordActionset() As ControlUtilities.Generic.UniqueActionSet
        Return New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.LatePaymentNoticeMain, "Edit Late Payment Notice")
    End Function

    Public Sub AddNewNotice()
        ' Guid.Empty stands in for the record key here, not an existing template's key.
        EditRecord(Guid.Empty)
    End Sub
End Class
