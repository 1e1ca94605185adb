' Extends IUpdatableRow with its bound list object, its list index, a flag for value updates made
' in code, and Commit.
Imports System.ComponentModel

Namespace Binding.General
Public Interface ITargetRow
    Inherits IUpdatableRow

    ReadOnly Property ListObject As Object
    ReadOnly Property ListIndex As Integer
    ReadOnly Property InCodeValueUpdate As Boolean

    Sub Commit()


End Interface
End Namespace
