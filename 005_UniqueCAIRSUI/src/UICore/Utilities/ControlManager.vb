' Removes and disposes every control in a collection, together with all their descendants,
' children first.
Namespace UICore.Utilities
Public Class ControlManager

    Public Shared Sub RemoveAllControls(ByVal allControls As Control.ControlCollection)
        ' A snapshot is taken because removing items from the ControlCollection while enumerating
        ' it would break the For Each.
        Dim controlsToRemove As New List(Of Control)
        For Each ctrl As Control In allControls
            controlsToRemove.Add(ctrl)
        Next

        For Each ctrl As Control In controlsToRemove
            RemoveAllControls(ctrl.Controls)
            allControls.Remove(ctrl)
            ctrl.Dispose()
        Next
    End Sub

End Class
End Namespace
