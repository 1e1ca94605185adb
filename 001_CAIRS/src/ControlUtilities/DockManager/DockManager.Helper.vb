Namespace ControlUtilities.DockManager

	''' <summary>
	''' Helper class for utility functions related to the UltraDockManager control.
	''' </summary>
	Public Class Helper
		''' <summary>
		''' Constructor.
		''' </summary>
		Public Sub New(ByVal p_dockManager As Infragistics.Win.UltraWinDock.UltraDockManager)
			Me.DockManager = p_dockManager
		End Sub
		Private Property DockManager As Infragistics.Win.UltraWinDock.UltraDockManager

		''' <summary>
		''' Toggles the visibility of the dockable control pane containing the specified control.
		''' </summary>
		Public Sub TogglePanelVisibility(ByVal containedControl As Control, ByVal isVisible As Boolean)
			Dim panes As Infragistics.Win.UltraWinDock.DockableControlPaneEnumerator = Me.DockManager.ControlPanes.GetEnumerator

			While (panes.MoveNext)
				Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = panes.Current

				' Reference comparison: only panes hosting this exact control instance change, and
				' nothing happens if no pane holds it.
				If pane.Control Is containedControl Then
					' Closed is the inverse of visible, so isVisible = False closes the pane.
					pane.Closed = Not isVisible
				End If
			End While
		End Sub
	End Class 'Helper
End Namespace 'CAIRS.ControlUtilities.DockManager
