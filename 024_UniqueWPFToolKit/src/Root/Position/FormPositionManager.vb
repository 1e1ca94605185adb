' Hands window positioning to a delegate set on the shared property; when none is set,
' PositionForm does nothing.
Imports System.Windows
Namespace Root.Position
Public Class FormPositionManager
  Public Shared Property UnsafeDelegateReference As DelegatePositionForm

  Public Delegate Sub DelegatePositionForm(frm As Window)

  Public Shared Sub PositionForm(frm As Window)
    If UnsafeDelegateReference Is Nothing Then Return
    UnsafeDelegateReference.Invoke(frm)
  End Sub

End Class
End Namespace
