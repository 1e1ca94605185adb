' Serializable model of one work order: its identity, status, dates, number, site, a data table
' and its ordered time frames. Each member is a plain field behind a property, with no checks when
' it is set.
Imports Unique.CAIRS.Common.Schema

Namespace WorkOrders
	<Serializable()>
	Partial Public Class ModelWorkOrder
		Private m_ID As Guid
		Private m_status As WorkOrderMain.CurrentStatus
		Private m_DueDate As DateTime
		Private m_StartDate As DateTime
		Private m_WorkOrderNum As String
		Private m_SiteGUID As Guid
		Private m_workOrderData As DataTable
		Private m_TimeFrameList As List(Of ModelTimeFrame)

		''' <summary>
		''' Status defaults to Closed when only an ID is given.
		''' </summary>
		Public Sub New(ByVal id As Guid, Optional ByVal status As WorkOrderMain.CurrentStatus = WorkOrderMain.CurrentStatus.Closed)
			m_ID = id
			m_status = status
		End Sub

		''' <summary>
		''' Leaves ID as Guid.Empty, status as the enum's zero value and TimeFrames as Nothing, so
		''' callers such as WorkOrderTest must create the list before adding to it.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Read-only, so the ID can be set only through the constructor.
		''' </summary>
		Public ReadOnly Property ID() As Guid
			Get
				Return m_ID
			End Get
		End Property

		Public Property Status() As WorkOrderMain.CurrentStatus
			Get
				Return m_status
			End Get
			Set(ByVal value As WorkOrderMain.CurrentStatus)
				m_status = value
			End Set
		End Property

		Public Property DueDate() As DateTime
			Get
				Return m_DueDate
			End Get
			Set(ByVal value As DateTime)
				m_DueDate = value
			End Set
		End Property

		Public Property StartDate() As DateTime
			Get
				Return m_StartDate
			End Get
			Set(ByVal value As DateTime)
				m_StartDate = value
			End Set
		End Property

		Public Property WorkOrderNum() As String
			Get
				Return m_WorkOrderNum
			End Get
			Set(ByVal value As String)
				m_WorkOrderNum = value
			End Set
		End Property

		Public Property SiteGUID() As Guid
			Get
				Return m_SiteGUID
			End Get
			Set(ByVal value As Guid)
				m_SiteGUID = value
			End Set
		End Property

		Public Property Data() As DataTable
			Get
				Return m_workOrderData
			End Get
			Set(ByVal value As DataTable)
				m_workOrderData = value
			End Set
		End Property

		Public Property TimeFrames() As List(Of ModelTimeFrame)
			Get
				Return m_TimeFrameList
			End Get
			Set(ByVal value As List(Of ModelTimeFrame))
				m_TimeFrameList = value
			End Set
		End Property

	End Class

End Namespace
