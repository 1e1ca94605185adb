''' <summary>
''' Menu form built in three steps: the base constructor receives the event args,
''' InitializeComponent creates the designer controls, and InitForm runs the empty
''' SetDefaultActions. DoAction ignores every key, SetViews returns False whatever testOnly is, and
''' neither a grid nor an action image list is supplied, since both getters return Nothing.
''' </summary>
Public Class Frm_PortalOrders
	Inherits CAIRSMenuForm

	#Region " Constructor "

	Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(e)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.InitForm()

	End Sub

	#End Region

	#Region " Form Initialization "

	Public Sub InitForm()
		Me.SetDefaultActions()
	End Sub

	#End Region

	#Region " ActionItems "

	Public Overrides Sub SetDefaultActions()
	End Sub

	#End Region

	Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
			Return False
	End Function

	Public Overrides Sub DoAction(actionKey As String)

	End Sub

	Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
			Return Nothing
	End Function

	Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
			Return Nothing
	End Function

End Class
