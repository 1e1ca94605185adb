''' <summary>
''' Form that passes a new WorkOrder action to its base and uses amcOrderInfo as amcDetails.
''' </summary>
Public Class FrmWorkOrderDetail

#Region " Constructor "
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.WorkOrder(), Nothing, False)
        InitializeComponent()
        amcDetails = amcOrderInfo
    End Sub
#End Region

End Class
