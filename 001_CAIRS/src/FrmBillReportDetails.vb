' Edit-details form for a bill execution record that, once a record loads, runs the
' PortalCurrentCharges.LIST action for that record's GUID and then lets the base finish loading.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.WinServices

Public Class FrmBillReportDetails
    Inherits CAIRS.FrmGenericEditDetails

#Region "Constructors"
    Public Sub New()
        MyBase.New(New BillExecution, Nothing, False)
        InitializeComponent()
        ' Points the base's details control at the designer-created subform.
        Me.amcDetails = amcSubFormDerived
    End Sub
#End Region

#Region "Overrides"
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim callState As New ModelState("PortalCurrentCharges.LIST")
        callState.HashTable.Item("GUID") = detailRecordGuid
        WinController.TransferControl(callState)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function
#End Region
End Class
