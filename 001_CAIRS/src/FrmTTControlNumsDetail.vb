''' <summary>
''' Detail form that works through the TollTicketControlNumbersTCO action.
''' </summary>
Public Class FrmTTControlNumsDetail

	Public Sub New(ByVal frmParent As FrmTTControlNumsMain)
		MyBase.New(New Unique.CAIRS.Common.Actions.TollTicketControlNumbersTCO, Nothing, True)
		InitializeComponent()
	End Sub

End Class
