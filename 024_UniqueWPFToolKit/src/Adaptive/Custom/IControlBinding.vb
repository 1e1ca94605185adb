Imports Unique.Bindable

Namespace Adaptive.Custom
    ''' <summary>
    ''' Builds the control for a property value that the adaptive data view has no editor for; the
    ''' view asks each binder in turn and the first one that binds the value wins.
    ''' </summary>
    Public Interface IControlBinding
        Function CanBindValue(value As Object) As Boolean
        Function TryBindCustomControl(prop As ExtendedPropertyInfo, value As Object, cntContainer As System.Windows.Controls.Panel, presenter As Unique.CoreBase.MVPBase.IMasterPresenter) As Boolean
    End Interface
End Namespace
