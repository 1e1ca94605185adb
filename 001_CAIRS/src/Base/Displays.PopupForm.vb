''' <summary>
''' The popup form of a column: a form (e.g. AccessCodePopupForm) that a cell of the column opens
''' instead of being typed into. It is kept on the DataColumn itself (ExtendedProperties), so any
''' Displays instance reads back what another one set.
''' </summary>
Partial Public NotInheritable Class Displays

    Public Const PopupFormProperty As String = "PopupForm"

    ''' <summary>The column's popup form; Nothing when it has none. Setting Nothing removes it.</summary>
    Default Public Property PopupForm(ByVal column As DataColumn) As CAIRSPopupForm
        Get
            If column Is Nothing OrElse Not column.ExtendedProperties.Contains(PopupFormProperty) Then Return Nothing
            Return TryCast(column.ExtendedProperties(PopupFormProperty), CAIRSPopupForm)
        End Get
        Set(ByVal value As CAIRSPopupForm)
            If column Is Nothing Then Exit Property
            If value Is Nothing Then
                column.ExtendedProperties.Remove(PopupFormProperty)
            Else
                column.ExtendedProperties(PopupFormProperty) = value
            End If
        End Set
    End Property

End Class
