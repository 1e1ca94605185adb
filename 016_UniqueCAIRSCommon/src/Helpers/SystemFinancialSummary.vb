Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.CoreBase

Namespace Helpers
	Partial Public Class SystemFinancialSummary
		Inherits TableHelperBase(Of View.UFFinancialSummary)

		''' <summary>
		''' Column ordinals resolved in AfterTableInitialized.
		''' </summary>
		Private m_posSiteCode As Integer
		Private m_posAccountNumber As Integer
		Private m_posOrganizationGUID As Integer
		Private m_posOrgAbbreviation As Integer
		Private m_posTypeOfServiceID As Integer
		Private m_posCharge As Integer
		Private m_posBillToDate As Integer
		Private m_posDescription As Integer
		Private m_posFiscalYear As Integer
		Private m_posMissionFundedCost As Integer
		Private m_posInvoiceNumber As Integer
		Private m_posFundingType As Integer

#Region " Constructors "

		''' <summary>
		''' Initializes the new cost center row
		''' </summary>
		''' <remarks></remarks>
		Public Sub New(ByVal schRef As View.UFFinancialSummary, ByVal dtData As DataTable)
			MyBase.New(schRef, dtData)
		End Sub

		''' <summary>
		''' Initializes the cost center table
		''' </summary>
		''' <remarks></remarks>
		Public Sub New(ByVal dtData As DataTable)
			MyBase.New(dtData)
		End Sub

		''' <summary>
		''' Initialized the table with existing dataset
		''' </summary>
		''' <remarks></remarks>
		Public Sub New(ByVal dsData As DataSet)
			MyBase.New(dsData)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Converted from InitDataTable
		''' </summary>
		''' <remarks></remarks>
		Protected Overrides Sub AfterTableInitialized()
			' Initialize field positions
			m_posSiteCode = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Site_Code))
			' Column names come from the View.UFBaseSummary field list, resolved through this
			' helper's schema reference.
			m_posAccountNumber = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Account_Number))
			m_posOrganizationGUID = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.OrganizationGUID))
			m_posOrgAbbreviation = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Org_Abbreviation))
			m_posTypeOfServiceID = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Type_Of_Service_ID))

			m_posCharge = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Charge))
			m_posBillToDate = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Bill_To_Date))
			m_posDescription = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Description))
			m_posFiscalYear = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Fiscal_Year))

			m_posMissionFundedCost = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Mission_Funded_Cost))
			m_posInvoiceNumber = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Invoice_Number))
			m_posFundingType = GetColumnPosition(SchemaRef.Fn(View.UFBaseSummary.Fields.Funding_Type))
		End Sub

#End Region

#Region " Table Columns "

		Public Property FiscalYear As String
			Get
				If m_drCurrent.IsNull(m_posFiscalYear) Then Return String.Empty
				' ToString returns the stored value as text whatever the column type. Null reads
				' as String.Empty.
				Return m_drCurrent(m_posFiscalYear).ToString
			End Get
			Set(ByVal value As String)
				' VB's <> treats Nothing as equal to "", so both Nothing and "" store DBNull. The
				' same rule holds for every text setter below.
				If value <> String.Empty Then
					m_drCurrent(m_posFiscalYear) = value
				Else
					m_drCurrent(m_posFiscalYear) = DBNull.Value
				End If
			End Set
		End Property
		Public Property SiteCode As String
			Get
				If m_drCurrent.IsNull(m_posSiteCode) Then Return String.Empty
				Return m_drCurrent(m_posSiteCode).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posSiteCode) = value
				Else
					m_drCurrent(m_posSiteCode) = DBNull.Value
				End If
			End Set
		End Property

		''' <summary>
		''' Assigned account number (may or may not apply to this loaded data type)
		''' </summary>
		''' <value>AccountNumber</value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AccountNumber As String
			Get
				If m_drCurrent.IsNull(m_posAccountNumber) Then Return String.Empty
				Return m_drCurrent(m_posAccountNumber).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posAccountNumber) = value
				Else
					m_drCurrent(m_posAccountNumber) = DBNull.Value
				End If
			End Set
		End Property

		''' <summary>
		''' The UF view has provisions for organizations, even though at least some systems didn't use this as of 2022
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OrganizationGUID As Guid?
			Get
				' Unlike BillReportChargeBase.OrgGUID, a null organization reads as Nothing.
				' Guid.Empty is stored as an actual value, not as null.
				If m_drCurrent.IsNull(m_posOrganizationGUID) Then Return Nothing
				Return CType(m_drCurrent(m_posOrganizationGUID), Guid)
			End Get
			Set(value As Guid?)
				If value Is Nothing Then
					m_drCurrent(m_posOrganizationGUID) = DBNull.Value
				Else
					m_drCurrent(m_posOrganizationGUID) = value.Value
				End If
			End Set
		End Property

		''' <summary>
		''' The UF view has provisions for organizations, even though at least some systems didn't use this as of 2022
		''' </summary>
		''' <value>OrgAbbreviation</value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OrgAbbreviation As String
			Get
				If m_drCurrent.IsNull(m_posOrgAbbreviation) Then Return String.Empty
				Return m_drCurrent(m_posOrgAbbreviation).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posOrgAbbreviation) = value
				Else
					m_drCurrent(m_posOrgAbbreviation) = DBNull.Value
				End If
			End Set
		End Property

		Public Property TypeOfServiceID As String
			Get
				If m_drCurrent.IsNull(m_posTypeOfServiceID) Then Return String.Empty
				Return m_drCurrent(m_posTypeOfServiceID).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posTypeOfServiceID) = value
				Else
					m_drCurrent(m_posTypeOfServiceID) = DBNull.Value
				End If
			End Set
		End Property

		''' <summary>
		''' The cost allocated/assigned to the baseline cost center
		''' </summary>
		''' <value>Amount</value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Charge As Decimal
			Get
				' A null charge reads as 0, but the setter always writes a value, so a 0 written
				' here stays 0 rather than becoming null.
				If m_drCurrent.IsNull(m_posCharge) Then Return 0

				Return CType(m_drCurrent(m_posCharge), Decimal)
			End Get
			Set(ByVal value As Decimal)
				m_drCurrent(m_posCharge) = value
			End Set
		End Property

		''' <summary>
		''' The effective date that this Cost Center entry is known to be active or became active in this form
		''' </summary>
		''' <value>BillToDate</value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BillToDate As Date
			Get
				' CDate on DBNull throws InvalidCastException, so every row must have a bill-to
				' date.
				Return CDate(m_drCurrent(m_posBillToDate))
			End Get
			Set(ByVal value As Date)
				m_drCurrent(m_posBillToDate) = value
			End Set
		End Property

		''' <summary>
		''' User defined but static description of this Cost Center and its purpose.
		''' </summary>
		''' <value>Description</value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Description As String
			Get
				' DBNull.ToString gives "", so a null description reads as empty. The setter,
				' unlike the others, writes "" as-is and not as DBNull.
				Return m_drCurrent(m_posDescription).ToString
			End Get
			Set(ByVal value As String)
				m_drCurrent(m_posDescription) = value
			End Set
		End Property
		''' <summary>
		''' This returns Description unchanged.
		''' </summary>
		Public Function GetExportDescription() As String
			Return Description
		End Function

		''' <summary>
		''' Provides a way to set the correct ratio for how Invoices should break down the cost for this 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MissionFundedCost As String
			Get
				' The value is exposed as text. A numeric column reads back in its ToString form
				' under the current culture, e.g. 12.5 as "12.5".
				If m_drCurrent.IsNull(m_posMissionFundedCost) Then Return String.Empty
				Return m_drCurrent(m_posMissionFundedCost).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posMissionFundedCost) = value
				Else
					m_drCurrent(m_posMissionFundedCost) = DBNull.Value
				End If
			End Set
		End Property

		''' <summary>
		''' If provided, supplies the value to provide as the Invoice number for this cost center and fiscal year for this provided cost record
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property InvoiceNumber As String
			Get
				If m_drCurrent.IsNull(m_posInvoiceNumber) Then Return String.Empty
				Return m_drCurrent(m_posInvoiceNumber).ToString
			End Get
			Set(ByVal value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posInvoiceNumber) = value
				Else
					m_drCurrent(m_posInvoiceNumber) = DBNull.Value
				End If
			End Set
		End Property

		Public Property FundingType As String
			Get
				If m_drCurrent.IsNull(m_posFundingType) Then Return String.Empty
				Return m_drCurrent(m_posFundingType).ToString
			End Get
			Set(value As String)
				If value <> String.Empty Then
					m_drCurrent(m_posFundingType) = value
				Else
					m_drCurrent(m_posFundingType) = DBNull.Value
				End If
			End Set
		End Property

#End Region

	End Class
End Namespace
