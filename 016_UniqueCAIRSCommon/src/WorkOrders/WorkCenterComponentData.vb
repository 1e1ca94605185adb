Imports Unique.CAIRS.Common.Schema

Namespace WorkOrders
	''' <summary>
	''' The components are created based on the current state of the package.  The data
	''' is added when the current state is refreshed with the 
	''' </summary>
	''' <remarks></remarks>
	Public Class WorkCenterComponentData
		Private m_workOrder As ModelWorkOrder

		''' <summary>
		''' Holds a reference to the work order; the setter stores the passed object itself, not a
		''' copy.
		''' </summary>
		Public Property WorkOrder() As ModelWorkOrder
			Get
				Return m_workOrder
			End Get
			Set(ByVal Value As ModelWorkOrder)
				m_workOrder = Value
			End Set
		End Property
	End Class

End Namespace
