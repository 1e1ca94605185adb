Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Namespace Helpers.Billing
	''' <summary>
	'''  Provides a standardized interface for Charges summarized by Site + Organization + Type Of Service
	''' </summary>
	Partial Public Class BillReportChargeBase
		Inherits TableHelperGenericBase(Of View.BillReportChargeSummaryBase)
		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

#Region " Constructors "

		Public Sub New(p_sch As View.BillReportChargeSummaryBase, dtData As DataTable)
			MyBase.New(p_sch, dtData)
		End Sub

#End Region

#Region " Initializers "

		Protected Overrides Sub AfterTableInitialized()
			' Each table initialization builds a new position object. FieldValueClass instances
			' made earlier keep the positions they were given.
			m_pos = New FieldPositionClass(Me)
		End Sub

#End Region

#Region " Current Row and related "
		Public Overrides Property CurrentRow As DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(value As DataRow)
				' The base row is set first. The Values wrapper is then rebuilt for the new row,
				' so Values always follows CurrentRow.
				MyBase.CurrentRow = value

				' Clearing the current row also clears Values, so callers must check Values for
				' Nothing.
				If value Is Nothing Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, value)
				End If
			End Set
		End Property

#Region " Field Position and Values "

		Public ReadOnly Property Values As FieldValueClass
			Get
				Return m_values
			End Get
		End Property
		''' <summary>
		''' This wraps any row with the current positions and does not change CurrentRow. The row
		''' must have the same column layout as the bound table.
		''' </summary>
		Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
			Return New FieldValueClass(m_pos, p_drData)
		End Function


		''' <summary>
		''' Holds the position for each field and represents, effectively, the exact order of these fields in the table.  If you change the order, future updates will be to the updated column/field.
		''' </summary>
		''' <remarks></remarks>
		Partial Public Class FieldPositionClass
			Inherits PositionBase(Of BillReportChargeBase)
			Private m_posAssignmentName As Integer
			Private m_posBilledHistoryGUID As Integer
			Private m_posCharge As Integer
			Private m_posMissionCharge As Integer
			Private m_posOrgGUID As Integer

			Friend Sub New(p_parent As BillReportChargeBase)
				MyBase.New(p_parent)

				SetPositionValues()
			End Sub

			Private Sub SetPositionValues()
				' With no table bound, positions are left unset.
				If Parent.Table Is Nothing Then Exit Sub

				m_posBilledHistoryGUID = GetColumnPosition(Parent.SchemaGenericRef.FnBilledHistoryGUID)
				m_posCharge = GetColumnPosition(Parent.SchemaGenericRef.FnCharge)
				' Optional columns get -1 when the schema lacks them. AssignmentName and OrgGUID
				' must then not be used, because a DataRow rejects index -1.
				m_posAssignmentName = If(Parent.SchemaGenericRef.HasAssignmentName, GetColumnPosition(Parent.SchemaGenericRef.FnAssignmentName), -1)
				m_posOrgGUID = If(Parent.SchemaGenericRef.HasOrgGUID, GetColumnPosition(Parent.SchemaGenericRef.FnOrgGUID), -1)
				' Mission charge is required in every schema, unlike assignment name and
				' organization.
				m_posMissionCharge = GetColumnPosition(Parent.SchemaGenericRef.FnMissionCharge)
			End Sub

			Public ReadOnly Property PosBilledHistoryGUID As Integer
				Get
					Return m_posBilledHistoryGUID
				End Get
			End Property

			Public ReadOnly Property PosCharge As Integer
				Get
					Return m_posCharge
				End Get
			End Property

			Public ReadOnly Property PosMissionCharge As Integer
				Get
					Return m_posMissionCharge
				End Get
			End Property

			Public ReadOnly Property PosAssignmentName As Integer
				Get
					Return m_posAssignmentName
				End Get
			End Property

			Public ReadOnly Property PosOrgGUID As Integer
				Get
					Return m_posOrgGUID
				End Get
			End Property
		End Class
		''' <summary>
		''' A helper function to get/set values based on the current row in 
		''' </summary>
		''' <remarks>This should keep us from depending on DataTable columns as strings to access values in a DataRow.  This should aid in more stable data access between the different layers</remarks>
		Partial Public Class FieldValueClass
			Private m_drCurrent As DataRow
			Private m_pos As FieldPositionClass
			Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			''' <summary>
			''' Primary key to provide a relationship to the parent History tables for the various systems that will be managing these.
			''' These should not be directly populated in this tool and will have to have some other process to do this.
			''' It is important, though, that we store this identifier
			''' </summary>
			''' <value></value>
			''' <remarks>
			''' </remarks>
			Public Property BilledHistoryGUID As Guid
				Get
					' There is no null check, so a DBNull history GUID throws on read.
					Return CType(m_drCurrent(m_pos.PosBilledHistoryGUID), Guid)
				End Get
				Set(ByVal value As Guid)
					m_drCurrent(m_pos.PosBilledHistoryGUID) = value
				End Set
			End Property

			''' <summary>
			''' Make sure this is the TOTAL cost for the summarization. 
			''' Call count and Total Minutes are also totals, though those available from the call summaries, and should be considered a count and total duration of all calls summarized.
			''' </summary>
			''' <value></value>
			''' <remarks></remarks>
			Public Property Charge As Decimal
				Get
					' A null charge reads as 0, so summing rows treats a missing charge as zero.
					' The setter always writes the value, so 0 is stored as 0 and not as null.
					If m_drCurrent.IsNull(m_pos.PosCharge) Then Return 0
					Return CType(m_drCurrent(m_pos.PosCharge), Decimal)
				End Get
				Set(ByVal value As Decimal)
					m_drCurrent(m_pos.PosCharge) = value
				End Set
			End Property

			''' <summary>
			''' Cost of charges that mission/organization/business is charged.  <para />
			''' Default behavior is probably just to set this equal to Cost.  <para />
			''' The power user tool should allow the change in the Mission Cost as it can be adjusted outside of this normal workflow.
			''' </summary>
			''' <value></value>
			''' <remarks></remarks>
			Public Property MissionCharge As Decimal
				Get
					If m_drCurrent.IsNull(m_pos.PosMissionCharge) Then Return 0
					Return CType(m_drCurrent(m_pos.PosMissionCharge), Decimal)
				End Get
				Set(ByVal value As Decimal)
					m_drCurrent(m_pos.PosMissionCharge) = value
				End Set
			End Property

			''' <summary>
			''' Assignment to which these call summaries are linked.
			''' </summary>
			''' <value></value>
			''' <remarks>The assumption here is that unlike the call data and other cost, there are single assignments to which these costs are tracked.</remarks>
			Public Property AssignmentName As String
				Get
					' Null and empty round-trip: null reads as String.Empty.
					If m_drCurrent.IsNull(m_pos.PosAssignmentName) Then Return String.Empty

					Return CType(m_drCurrent(m_pos.PosAssignmentName), String)
				End Get
				Set(value As String)
					' In VB, Nothing = String.Empty is True, so both Nothing and "" are stored as
					' DBNull.
					If value = String.Empty Then
						m_drCurrent(m_pos.PosAssignmentName) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosAssignmentName) = value
					End If
				End Set
			End Property

			Public Property OrgGUID As Guid
				Get
					' Guid.Empty and null are treated as the same value. Guid.Empty is never
					' stored; it reads back from a null.
					If m_drCurrent.IsNull(m_pos.PosOrgGUID) Then Return Guid.Empty
					Return CType(m_drCurrent(m_pos.PosOrgGUID), Guid)
				End Get
				Set(value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosOrgGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosOrgGUID) = value
					End If
				End Set
			End Property
		End Class

#End Region

#End Region
	End Class

End Namespace
