' Walks up a control's parent chain to the nearest Infragistics tab page and shows or hides that
' page's tab, optionally selecting it.
Namespace ControlUtilities
    Public Class UltraTabHelper
        ''' <summary>
        ''' Looks for the appropriate tabpage and makes the tab visible
        ''' </summary>
        Public Shared Function SetParentTabVisibility(ByVal childControl As Control, ByVal isVisible As Boolean, Optional ByVal setVisibleAsActive As Boolean = False) As Boolean
            Dim parent As Control = childControl
            ' Stops at the first UltraTabPageControl, which may be the control itself; if none is
            ' found, the loop ends without changing anything.
            Do While parent IsNot Nothing
                Dim parentTabPage As Infragistics.Win.UltraWinTabControl.UltraTabPageControl = TryCast(parent, Infragistics.Win.UltraWinTabControl.UltraTabPageControl)
                If parentTabPage IsNot Nothing Then
                    parentTabPage.Tab.Visible = isVisible
                    If isVisible AndAlso setVisibleAsActive Then
                        parentTabPage.Tab.Selected = True
                    End If
                    Exit Do
                Else
                    parent = parent.Parent
                End If
            Loop
            ' Returns the requested visibility, not whether a tab page was found.
            Return isVisible
        End Function
    End Class
End Namespace
