''' <summary>
''' Menu form whose constructor passes the event args to the base class and then runs
''' InitializeComponent. DoAction ignores every key, GetUltraGrid returns Nothing, and SetViews
''' returns False.
''' </summary>
Public Class Frm_SettingsDataMngt
	Inherits CAIRSMenuForm

	#Region " ActionItems "

	Public Overrides Sub DoAction(actionKey As String)

	End Sub

	#End Region

	Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(e)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
			Return Nothing
	End Function

	Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
			Return False
	End Function

End Class
