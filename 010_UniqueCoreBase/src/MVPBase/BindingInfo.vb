' Holds one binding source object for a view behind IBindingInfo; instances come only from
' CreateWithBinding, since the constructor is private.
Namespace MVPBase

    ''' <summary>
    ''' Holds the binding source used by a view.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BindingInfo
		Implements IBindingInfo


#Region "Create"
        ''' <summary>
        ''' Stores the given object as it is, Nothing included, without checking its type.
        ''' </summary>
        Public Shared Function CreateWithBinding(ByVal p_bindingSource As Object) As IBindingInfo
			Dim bind As IBindingInfo = New BindingInfo() With {.BindingSource = p_bindingSource}
			Return bind
		End Function
#End Region


		Private Sub New()
		End Sub


		Private m_bindingSource As Object
		Public Property BindingSource() As Object Implements IBindingInfo.BindingSource
			Get
				Return m_bindingSource
			End Get
			Set(ByVal value As Object)
				m_bindingSource = value
			End Set
		End Property

	End Class
End Namespace
