''' <summary>
''' Panes a data form shows or closes by the kind of record it holds (for example the conference
''' panes of a conference call ticket).
''' </summary>
Partial Public Class CAIRSDetailsFormBase

    ''' <summary>
    ''' Shows (visible True) or closes the docked pane that holds the control. A control that no pane
    ''' of the dock manager holds is shown or hidden itself.
    ''' </summary>
    Protected Sub FormLayoutSetDockPaneVisibility(ByVal dockManager As Infragistics.Win.UltraWinDock.UltraDockManager, ByVal paneControl As Control, ByVal visible As Boolean)
        If paneControl Is Nothing Then Exit Sub
        Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = Nothing
        If dockManager IsNot Nothing Then pane = dockManager.PaneFromControl(paneControl)
        If pane Is Nothing Then
            paneControl.Visible = visible
        Else
            pane.Closed = Not visible
        End If
    End Sub

End Class
