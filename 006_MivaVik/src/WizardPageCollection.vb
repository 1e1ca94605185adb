''' <summary>
''' The pages of a WizardTemplate, in order. Adding, removing and changing a page's flags are
''' raised as events that the wizard handles.
''' </summary>
Public Class WizardPageCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Changed covers any change to the list or to a page's captions or style. The button events
    ''' carry the page as sender and the new flag as bEnabled.
    ''' </summary>
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Added(ByVal sender As Object)
    Public Event ItemRemoved(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean)
    Public Event FinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean)
    Public Event NextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean)
    Public Event PreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean)

    ''' <summary>
    ''' The page at index, or Nothing when there is no page there.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WizardPage
        Get
            ' An index out of range returns Nothing instead of throwing, so callers must check the
            ' result.
            If index < 0 OrElse index >= List.Count Then Return Nothing
            Return CType(List(index), WizardPage)
        End Get
    End Property

    Public Function Add(ByVal page As WizardPage) As Integer
        ' Adding through the CollectionBase List makes OnInsertComplete run and claim the page.
        ' The return value is the new index.
        Return List.Add(page)
    End Function

    Public Sub AddRange(ByVal pages() As WizardPage)
        For Each page As WizardPage In pages
            Add(page)
        Next
    End Sub

    Public Sub Remove(ByVal page As WizardPage)
        ' A page not in the list is ignored. For a page that is present, OnRemoveComplete releases
        ' it.
        If List.Contains(page) Then List.Remove(page)
    End Sub

    Public Function IndexOf(ByVal page As WizardPage) As Integer
        Return List.IndexOf(page)
    End Function

    Public Function Contains(ByVal page As WizardPage) As Boolean
        Return List.Contains(page)
    End Function

    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        ' Owner is set before the events are raised, so handlers of Added already see a page that
        ' reports its flag changes here.
        CType(value, WizardPage).Owner = Me
        RaiseEvent Added(value)
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        ' A detached page stops reporting to this collection. ItemRemoved carries the page as
        ' sender.
        CType(value, WizardPage).Owner = Nothing
        RaiseEvent ItemRemoved(value, EventArgs.Empty)
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Clear raises only Changed: no ItemRemoved is raised per page, and each page's Owner is left
    ''' as it was.
    ''' </summary>
    Protected Overrides Sub OnClearComplete()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' These Friend helpers let WizardPage raise this collection's events, because a VB class can
    ''' only raise its events from its own code.
    ''' </summary>
    Friend Sub RaiseChanged()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Friend Sub RaiseCancelButtonStateChange(ByVal page As WizardPage, ByVal bEnabled As Boolean)
        RaiseEvent CancelButtonStateChange(page, bEnabled)
    End Sub

    Friend Sub RaiseFinishButtonStateChange(ByVal page As WizardPage, ByVal bEnabled As Boolean)
        RaiseEvent FinishButtonStateChange(page, bEnabled)
    End Sub

    Friend Sub RaiseNextButtonStateChange(ByVal page As WizardPage, ByVal bEnabled As Boolean)
        RaiseEvent NextButtonStateChange(page, bEnabled)
    End Sub

    Friend Sub RaisePreviousButtonStateChange(ByVal page As WizardPage, ByVal bEnabled As Boolean)
        RaiseEvent PreviousButtonStateChange(page, bEnabled)
    End Sub
End Class
