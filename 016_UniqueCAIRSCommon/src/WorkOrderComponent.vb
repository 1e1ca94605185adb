''' <summary>
''' Holds a work order component's GUID and component type as a serializable pair; each property
''' reads and writes its backing field directly.
''' </summary>
<Serializable()>
Public Class WorkOrderComponent

	Private m_ComponentGUID As System.Guid
	Private m_ComponentType As WorkOrders.woDataComponents.componentType
	
	Public Property ComponentGUID As Guid
		Get
			Return m_ComponentGUID
		End Get
		Set(value As Guid)
			m_ComponentGUID = value
		End Set
	End Property

	''' <summary>
	''' The setter stores any value as given, including one outside the enum's declared members,
	''' since nothing checks it.
	''' </summary>
	Public Property ComponentType As WorkOrders.woDataComponents.componentType
		Get
			Return m_ComponentType
		End Get
		Set(value As WorkOrders.woDataComponents.componentType)
			m_ComponentType = value
		End Set
	End Property

End Class
