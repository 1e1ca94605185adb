' Combines an updatable, change-tracking row with IDataErrorInfo. It adds a call that marks
' required-field errors, an error flag and a settable DataRowView.
Namespace Binding.ADONet
Public Interface IFilteredRow
    Inherits Binding.General.IUpdatableRow
    Inherits Binding.General.ITrackRowChanges
    Inherits System.ComponentModel.IDataErrorInfo

    Sub SetRequiredFieldErrors()
    ReadOnly Property HasErrors As Boolean

    Property ViewRow As DataRowView

End Interface
End Namespace
