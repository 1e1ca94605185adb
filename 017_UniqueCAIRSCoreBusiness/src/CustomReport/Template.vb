' Wraps one template editing session. The constructor builds UIData from the model state, then a
' TemplateInteractionManager over that same UIData. The two UIData events are re-raised as this
' object's own events. Action returns the shared singleton, so every template sees the same action
' set.
Namespace CustomReport
	Public Class Template
		Implements IDisposable


		Public Event TemplateDataSourceChanged(ByVal sender As Object, ByVal e As EventArgs)
		Public Event CellDropdownsChanged(ByVal sender As Object, ByVal e As EventArgs)

		Private WithEvents m_data As Base.Data.UIData

		Private m_interaction As Base.Interaction.TemplateInteractionManager

		Public Sub New(ByVal p_modelState As Utilities.ModelState)
			' Data must be assigned first because the interaction manager is built from m_data;
			' assigning the WithEvents field also attaches the two handlers below.
			Data = New Base.Data.UIData(p_modelState)

			Interaction = New Base.Interaction.TemplateInteractionManager(m_data)
		End Sub


		Public Property Data() As Base.Data.UIData
			Get
				Return m_data
			End Get
			Private Set(ByVal value As Base.Data.UIData)
				m_data = value
			End Set
		End Property

		Public ReadOnly Property Action() As Base.Action
			Get
				Return Base.Action.Manager
			End Get
		End Property

		Public Property Interaction() As Base.Interaction.TemplateInteractionManager
			Get
				Return m_interaction
			End Get
			Private Set(ByVal value As Base.Interaction.TemplateInteractionManager)
				m_interaction = value
			End Set
		End Property

		''' <summary>
		''' The original sender, the UIData, is passed through rather than this Template.
		''' </summary>
		Private Sub m_data_CellDropdownsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_data.CellDropdownsChanged
			RaiseEvent CellDropdownsChanged(sender, e)
		End Sub

		Private Sub m_data_TemplateDataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_data.TemplateDataSourceChanged
			RaiseEvent TemplateDataSourceChanged(sender, e)
		End Sub

		
#Region "IDisposable Support"
		Private disposedValue As Boolean = False		' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(ByVal disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
				End If
			End If
			Me.disposedValue = True
		End Sub

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
			' Finalization is suppressed because Dispose(True) has already run.
			System.GC.SuppressFinalize(Me)
		End Sub
#End Region
	End Class
End Namespace
