Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Billing

	Partial Public Class VendorOneTime
		Inherits TableHelperBase(Of View.BillReportOneTimeByVendor)

#Region " Table Positions "
		Private m_posBilledHistoryGUID As Integer
		Private m_posTotalOneTimeCharge As Integer
		Private m_posVendorName As Integer

#End Region

#Region " Constructors "
		Public Sub New(ByVal p_schBillReportOneTimeByVendor As Schema.View.BillReportOneTimeByVendor, ByVal dtBillReportOneTimeByVendor As DataTable)
			MyBase.New(p_schBillReportOneTimeByVendor, dtBillReportOneTimeByVendor)
		End Sub

		Public Sub New(dtBillReportOneTimeByVendor As DataTable)
			MyBase.New(dtBillReportOneTimeByVendor)
		End Sub

		Public Sub New(dsMain As DataSet)
			MyBase.New(dsMain)
		End Sub

		''' <summary>
		''' With no explicit MyBase.New, VB runs the base parameterless constructor implicitly.
		''' </summary>
		Public Sub New()
		End Sub
#End Region

		Protected Overrides Sub AfterTableInitialized()
			' Positions are resolved only once a table is bound.
			If m_dtData Is Nothing Then Exit Sub

			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(View.BillReportOneTimeByVendor.Fields.BilledHistoryGUID))
			m_posTotalOneTimeCharge = GetColumnPosition(SchemaRef.Fn(View.BillReportOneTimeByVendor.Fields.Total_One_Time_Charge))
			m_posVendorName = GetColumnPosition(SchemaRef.Fn(View.BillReportOneTimeByVendor.Fields.Vendor_Name))
		End Sub
#Region " Table Columns "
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
				' There is no null check here, unlike VendorName. A DBNull value makes CType throw
				' InvalidCastException, so every row must carry a history GUID.
				Return CType(m_drCurrent(m_posBilledHistoryGUID), Guid)
			End Get
			Set(ByVal value As Guid)
				m_drCurrent(m_posBilledHistoryGUID) = value
			End Set
		End Property

		''' <summary>
		''' The total cost for one-time charges (no call costs) split out by the vendor.
		''' </summary>
		''' <value></value>
		''' <remarks>
		''' </remarks>
		Public Property TotalOneTimeCharge As Decimal
			Get
				' A null total throws rather than reading as 0, so the view must supply a value
				' for each vendor row.
				Return CType(m_drCurrent(m_posTotalOneTimeCharge), Decimal)
			End Get
			Set(ByVal value As Decimal)
				m_drCurrent(m_posTotalOneTimeCharge) = value
			End Set
		End Property

		''' <summary>
		''' Name of vendor providing these particular charges.  Actually uses the current name of whatever vendor is associated with the current charge type.
		''' </summary>
		''' <value></value>
		''' <remarks>
		''' </remarks>
		Public Property VendorName As String
			Get
				' A null vendor name reads back as Nothing, not as an empty string.
				If m_drCurrent(m_posVendorName) Is DBNull.Value Then Return Nothing
				' DirectCast needs the stored value to already be a String. It does not convert
				' other column types.
				Return DirectCast(m_drCurrent(m_posVendorName), String)
			End Get
			Set(ByVal value As String)
				m_drCurrent(m_posVendorName) = value
			End Set
		End Property
#End Region

	End Class

	Partial Public Class VendorRecurring
		Inherits TableHelperBase(Of View.BillReportRecurringByVendor)

#Region " Table Positions "
		Private m_posBilledHistoryGUID As Integer
		Private m_posTotalRecurringCharge As Integer
		Private m_posVendorName As Integer
#End Region

#Region " Constructors "
		Public Sub New(ByVal p_schBillReportRecurringByVendor As Schema.View.BillReportRecurringByVendor, ByVal dtBillReportRecurringByVendor As DataTable)
			MyBase.New(p_schBillReportRecurringByVendor, dtBillReportRecurringByVendor)
		End Sub

		Public Sub New(dtBillReportRecurringByVendor As DataTable)
			MyBase.New(dtBillReportRecurringByVendor)
		End Sub

		Public Sub New(dsMain As DataSet)
			MyBase.New(dsMain)
		End Sub

		''' <summary>
		''' Implicitly runs the base parameterless constructor.
		''' </summary>
		Public Sub New()
		End Sub
#End Region

		Protected Overrides Sub AfterTableInitialized()
			' This class has the same layout as VendorOneTime, with the recurring total in place
			' of the one-time total.
			If m_dtData Is Nothing Then Exit Sub

			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(View.BillReportRecurringByVendor.Fields.BilledHistoryGUID))
			m_posTotalRecurringCharge = GetColumnPosition(SchemaRef.Fn(View.BillReportRecurringByVendor.Fields.Total_Recurring_Charge))
			m_posVendorName = GetColumnPosition(SchemaRef.Fn(View.BillReportRecurringByVendor.Fields.Vendor_Name))
		End Sub
#Region " Table Columns "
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
				' A DBNull value throws InvalidCastException, so each row needs a history GUID.
				Return CType(m_drCurrent(m_posBilledHistoryGUID), Guid)
			End Get
			Set(ByVal value As Guid)
				m_drCurrent(m_posBilledHistoryGUID) = value
			End Set
		End Property

		''' <summary>
		''' The total cost for formulated/bulk/recurring (Monthly) charges (no call costs) split out by the vendor.
		''' </summary>
		''' <value></value>
		''' <remarks>
		''' </remarks>
		Public Property TotalRecurringCharge As Decimal
			Get
				' A null recurring total throws instead of reading as 0.
				Return CType(m_drCurrent(m_posTotalRecurringCharge), Decimal)
			End Get
			Set(ByVal value As Decimal)
				m_drCurrent(m_posTotalRecurringCharge) = value
			End Set
		End Property

		''' <summary>
		''' Name of vendor providing these particular charges.  Actually uses the current name of whatever vendor is associated with the current charge type.
		''' </summary>
		''' <value></value>
		''' <remarks>
		''' </remarks>
		Public Property VendorName As String
			Get
				If m_drCurrent(m_posVendorName) Is DBNull.Value Then Return Nothing
				Return DirectCast(m_drCurrent(m_posVendorName), String)
			End Get
			Set(ByVal value As String)
				m_drCurrent(m_posVendorName) = value
			End Set
		End Property
#End Region

	End Class

End Namespace
