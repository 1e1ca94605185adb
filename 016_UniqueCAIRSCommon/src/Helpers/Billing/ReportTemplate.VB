Imports Unique.CAIRS.Common.Schema.BillingReportTemplate
Imports UniqueDateTime = Unique.DateAndTimeLib.DateHelper
Imports Unique.DTO.Table
Imports ReportSelection = Unique.DTO.Table.BillingReportTemplate.ReportSelection
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Billing
Partial Public Class ReportTemplate
    Inherits BaseReport(Of Unique.CAIRS.Common.Schema.BillingReportTemplate)
    Private m_posAccountCategoryGUID As Integer
    Private m_posBilledHistoryGUID As Integer
    Private m_posBillingAccountGUID As Integer
    Private m_posEndBillingEndDate As Integer
    Private m_posExcludeOfficial As Integer
    Private m_posExcludeUnofficial As Integer
    Private m_posExcludeZeroCost As Integer
    Private m_posFiscalYear As Integer
    Private m_posMissionFunded As Integer
    Private m_posOrganizationGUID As Integer
    Private m_posOrganizationLimitScope As Integer
    Private m_posPortalGenerationOption As Integer
    Private m_posReportDetail As Integer
    Private m_posReportSelection As Integer
    Private m_posShowSeparateCallTypes As Integer
    Private m_posShowSeparateVendorCharges As Integer
    Private m_posStartBillingEndDate As Integer
    Private m_posTCOGuid As Integer

    Public Property QueryAccountGuidDirect() As Boolean

    Public Sub New(ByVal p_schBillingReportTemplate As Unique.CAIRS.Common.Schema.BillingReportTemplate, ByVal dtBillingReportTemplate As DataTable)
        MyBase.New(p_schBillingReportTemplate, dtBillingReportTemplate)
    End Sub
    Public Sub New(ByVal dtBillingReportTemplate As DataTable)
        MyBase.New(dtBillingReportTemplate)
    End Sub
    Public Sub New(ByVal dsMain As DataSet)
        MyBase.new(dsMain)
    End Sub
    Public Sub New()
    End Sub
    Protected Overrides Sub AfterTableInitialized()
        If (m_dtData Is Nothing) Then Return
        AfterTableInitialized_SetBaseValues()
        m_posReportSelection = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Report_Selection, False))
        m_posFiscalYear = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Fiscal_Year, False))
        m_posStartBillingEndDate = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Start_Billing_End_Date, False))
        m_posEndBillingEndDate = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.End_Billing_End_Date, False))
        m_posExcludeOfficial = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Exclude_Official, False))
        m_posExcludeUnofficial = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Exclude_Unofficial, False))
        m_posShowSeparateCallTypes = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Show_Separate_Call_Types, False))
        m_posShowSeparateVendorCharges = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Show_Separate_Vendor_Charges, False))
        m_posExcludeZeroCost = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Exclude_Zero_Cost, False))
        m_posBillingAccountGUID = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.BillingAccountGUID, False))
        m_posTCOGuid = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.TCOGuid, False))
        m_posOrganizationGUID = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.OrganizationGUID, False))
        m_posOrganizationLimitScope = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Organization_Limit_Scope, False))
        m_posReportDetail = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Report_Detail, False))
        m_posMissionFunded = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Mission_Funded, False))
        m_posAccountCategoryGUID = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.AccountCategoryGUID, False))
        m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.BilledHistoryGUID, False))
        m_posPortalGenerationOption = GetColumnPosition(SchemaRef.FnAdditional(Unique.CAIRS.Common.Schema.BillingReportTemplate.AdditionalFields.Portal_Generation_Option, False))
    End Sub

#Region "Properties"

    Public Property ReportSelection() As Unique.DTO.Table.BillingReportTemplate.ReportSelection
        Get
            If m_drCurrent.IsNull(m_posReportSelection) Then
                Return Unique.DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary
            Else
                Return CType(m_drCurrent(m_posReportSelection), Unique.DTO.Table.BillingReportTemplate.ReportSelection)
            End If
        End Get
        Set(ByVal value As Unique.DTO.Table.BillingReportTemplate.ReportSelection)
            m_drCurrent(m_posReportSelection) = value
        End Set
    End Property

    Public Property FiscalYear() As String
        Get
            Return m_drCurrent(m_posFiscalYear).ToString
        End Get
        Set(ByVal value As String)
            m_drCurrent(m_posFiscalYear) = value
        End Set
    End Property

    Public Property StartBillingEndDate() As DateTime
        Get
            Return CDate(m_drCurrent(m_posStartBillingEndDate))
        End Get
        Set(ByVal value As DateTime)
            m_drCurrent(m_posStartBillingEndDate) = value
        End Set
    End Property

    Public Property EndBillingEndDate() As DateTime
        Get
            Return CDate(m_drCurrent(m_posEndBillingEndDate))
        End Get
        Set(ByVal value As DateTime)
            m_drCurrent(m_posEndBillingEndDate) = value
        End Set
    End Property

    Public Property ExcludeOfficial() As Boolean
        Get
            Return CBool(m_drCurrent(m_posExcludeOfficial))
        End Get
        Set(ByVal value As Boolean)
            m_drCurrent(m_posExcludeOfficial) = value
        End Set
    End Property

    Public Property ExcludeUnofficial() As Boolean
        Get
            Return CBool(m_drCurrent(m_posExcludeUnofficial))
        End Get
        Set(ByVal value As Boolean)
            m_drCurrent(m_posExcludeUnofficial) = value
        End Set
    End Property

    Public Property ShowSeparateCallTypes() As Boolean
        Get
            Return CBool(m_drCurrent(m_posShowSeparateCallTypes))
        End Get
        Set(ByVal value As Boolean)
            m_drCurrent(m_posShowSeparateCallTypes) = value
        End Set
    End Property

    Public Property ShowSeparateVendorCharges() As Boolean
        Get
            Return CBool(m_drCurrent(m_posShowSeparateVendorCharges))
        End Get
        Set(ByVal value As Boolean)
            m_drCurrent(m_posShowSeparateVendorCharges) = value
        End Set
    End Property
    ''' <summary>
    ''' May be obsolete, previously stored as cairs_Exclude_Zero_Cost
    ''' Unclear though as search criteria always includes zero cost and the field is not used
    ''' probably related to CDR's with zero cost
    ''' </summary>
    Public Property ExcludeZeroCost() As Boolean
        Get
            Return DirectCast(m_drCurrent(m_posExcludeZeroCost), Boolean)
        End Get
        Set(ByVal value As Boolean)
            m_drCurrent(m_posExcludeZeroCost) = CBool(value)
        End Set
    End Property

    Public Property BillingAccountGUID() As Guid
        Get
            If m_drCurrent.IsNull(m_posBillingAccountGUID) Then
                Return Guid.Empty
            Else
                Return CType(m_drCurrent(m_posBillingAccountGUID), Guid)
            End If
        End Get
        Set(ByVal value As Guid)
            m_drCurrent(m_posBillingAccountGUID) = value
        End Set
    End Property
    Public Property BilledHistoryGUID() As Guid
        Get
            If m_drCurrent.IsNull(m_posBilledHistoryGUID) Then
                Return Guid.Empty
            Else
                Return CType(m_drCurrent(m_posBilledHistoryGUID), Guid)
            End If
        End Get
        Set(ByVal value As Guid)
            If value = Guid.Empty Then
                m_drCurrent(m_posBilledHistoryGUID) = System.DBNull.Value
            Else
                m_drCurrent(m_posBilledHistoryGUID) = value
            End If

        End Set
    End Property
    ''' <summary>     
    ''' '''<para >Set from cairs_Portal_Generation_Option</para>     
    ''' </summary>     
    Public Property PortalGenerationOption() As Unique.DTO.Table.BaseReportTemplate.ExportFileType
        Get
            If m_drCurrent.IsNull(m_posPortalGenerationOption) Then
                Return Unique.DTO.Table.BaseReportTemplate.ExportFileType.XLS
            Else
                Return CType(CByte(m_drCurrent(m_posPortalGenerationOption)), Unique.DTO.Table.BaseReportTemplate.ExportFileType)
            End If
        End Get
        Set(ByVal value As Unique.DTO.Table.BaseReportTemplate.ExportFileType)
            m_drCurrent(m_posPortalGenerationOption) = CByte(value)
        End Set
    End Property

    Public Property TCOGuid() As Guid
        Get
            If m_drCurrent.IsNull(m_posTCOGuid) Then
                Return Guid.Empty
            Else
                Return CType(m_drCurrent(m_posTCOGuid), Guid)
            End If
        End Get
        Set(ByVal value As Guid)
            m_drCurrent(m_posTCOGuid) = value
        End Set
    End Property

    Public Property OrganizationGUID() As Guid
        Get
            If m_drCurrent.IsNull(m_posOrganizationGUID) Then
                Return Guid.Empty
            Else
                Return CType(m_drCurrent(m_posOrganizationGUID), Guid)
            End If
        End Get
        Set(ByVal value As Guid)
            If value = Guid.Empty Then
                m_drCurrent(m_posOrganizationGUID) = System.DBNull.Value
            Else
                m_drCurrent(m_posOrganizationGUID) = value
            End If

        End Set
    End Property

    Public Property OrganizationLimitScope() As Unique.DTO.Table.BillingReportTemplate.OrgLimitScope
        Get
            If m_drCurrent.IsNull(m_posOrganizationLimitScope) Then
                Return Unique.DTO.Table.BillingReportTemplate.OrgLimitScope.For_Account_Only
            Else
                Return CType(CByte(m_drCurrent(m_posOrganizationLimitScope)), Unique.DTO.Table.BillingReportTemplate.OrgLimitScope)
            End If
        End Get
        Set(ByVal value As Unique.DTO.Table.BillingReportTemplate.OrgLimitScope)
            m_drCurrent(m_posOrganizationLimitScope) = CByte(value)
        End Set
    End Property


    Public Property ReportDetail() As Unique.DTO.Table.BaseReportTemplate.ReportDetail
        Get
            If m_drCurrent.IsNull(m_posReportDetail) Then
                Return Unique.DTO.Table.BaseReportTemplate.ReportDetail.Detail_And_Total
            Else
                Return CType(m_drCurrent(m_posReportDetail), Unique.DTO.Table.BaseReportTemplate.ReportDetail)
            End If
        End Get
        Set(ByVal value As Unique.DTO.Table.BaseReportTemplate.ReportDetail)
            m_drCurrent(m_posReportDetail) = value
        End Set
    End Property
    ''' <summary>
    ''' Detail and/or total 
    ''' </summary>
    Public ReadOnly Property IncludeDetail() As Boolean
        Get
            Select Case ReportDetail
                'Is both used by Detail query 
                Case Unique.DTO.Table.BaseReportTemplate.ReportDetail.Detail_And_Total, Unique.DTO.Table.BaseReportTemplate.ReportDetail.Detail_Only
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Detail and/or total 
    ''' </summary>
    Public ReadOnly Property IncludeTotal() As Boolean
        Get
            Select Case ReportDetail
                'Both used for aggregate fields in summary 
                Case Unique.DTO.Table.BaseReportTemplate.ReportDetail.Detail_And_Total, Unique.DTO.Table.BaseReportTemplate.ReportDetail.Total_Only
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property


    Public Property MissionFunded() As Unique.DTO.Table.BillingReportTemplate.YesNoBoth
        Get
            If m_drCurrent.IsNull(m_posMissionFunded) Then
                Return Unique.DTO.Table.BillingReportTemplate.YesNoBoth.Both
            Else
                Return CType(CByte(m_drCurrent(m_posMissionFunded)), Unique.DTO.Table.BillingReportTemplate.YesNoBoth)
            End If
        End Get
        Set(ByVal value As Unique.DTO.Table.BillingReportTemplate.YesNoBoth)
            m_drCurrent(m_posMissionFunded) = CByte(value)
        End Set
    End Property
    Public Property AccountCategoryGUID() As Guid
        Get
            If m_drCurrent.IsNull(m_posAccountCategoryGUID) Then
                Return Guid.Empty
            Else
                Return CType(m_drCurrent(m_posAccountCategoryGUID), Guid)
            End If
        End Get
        Set(ByVal value As Guid)
            m_drCurrent(m_posAccountCategoryGUID) = value
        End Set
    End Property

    Public ReadOnly Property TableNameSubTotals() As String
        Get
            Return "SubTotals"
        End Get
    End Property

    Public Function GetSummarySchema() As Unique.CAIRS.Common.Schema.BillingReportSummary
        Return New Unique.CAIRS.Common.Schema.BillingReportSummary
    End Function

    Protected m_reportField As ReportFieldClass
    Public ReadOnly Property ReportField() As ReportFieldClass
        Get
            If m_reportField Is Nothing Then
                m_reportField = New ReportFieldClass(Me)
            End If
            Return m_reportField
        End Get
    End Property
    Partial Public Class ReportFieldClass
        Friend Sub New(ByVal p_parentTemplate As ReportTemplate)
            m_parentTemplate = p_parentTemplate
        End Sub

        Private m_parentTemplate As ReportTemplate
        Private ReadOnly Property ParentTemplate() As ReportTemplate
            Get
                Return m_parentTemplate
            End Get
        End Property

        Public ReadOnly Property ThrowReportLevelMissingExceptionText() As String
            Get
                Return "The type of report requested does not yet exist.  Please contact your cairs.net administrator." & "  Report Selection = " & m_parentTemplate.ReportSelection.ToString
            End Get
        End Property

        Public ReadOnly Property FnTotalCharge() As String
            Get
                Return "Total_Charge"
            End Get
        End Property

        Public ReadOnly Property FnReimbursableTotal() As String
            Get
                Return "Reimbursable_Total"
            End Get
        End Property

        Public ReadOnly Property FnMissionFundedTotal() As String
            Get
                Return "Mission_Funded_Total"
            End Get
        End Property

        Public ReadOnly Property FnTotalStatementCount() As String
            Get
                Return "Total_Statements"
            End Get
        End Property

        ''' <summary>
        ''' Column of the organization's name in the organization reports (detail data).
        ''' </summary>
        Public ReadOnly Property FnOrgName() As String
            Get
                Return "Organization_Name"
            End Get
        End Property

        ''' <summary>
        ''' Hidden lookup column of the organization a row of the organization reports stands for.
        ''' </summary>
        Public ReadOnly Property FnOrgGUID() As String
            Get
                Return "OrganizationGUID"
            End Get
        End Property

        ''' <summary>
        ''' Column of the extension (directory number) or the assignment name a charge is summarized by.
        ''' </summary>
        Public ReadOnly Property FnChargeDetailNameOrNumber() As String
            Get
                Return "Charge_Detail_Name_Or_Number"
            End Get
        End Property
        ''' <summary>
        ''' Field Name that is used to display Text value 
        ''' </summary>
        Public ReadOnly Property FnDetailData() As String
            Get
                Select Case m_parentTemplate.ReportSelection
                    Case ReportSelection.Charge_Summary_By_Organization
                        Return FnOrgName
                    Case ReportSelection.Charge_Summary_By_Accounts_Top_Organization
                        Return FnOrgName
                    Case ReportSelection.Charge_Summary_By_Rollup_Organization_And_Account
                        Return FnOrgName
                    Case ReportSelection.Charge_Summary_By_Rollup_Organization
                        Return FnOrgName
                    Case ReportSelection.Charge_Summary_By_Org_And_Extension
                        'Detail would be extension                         
                        Return FnOrgName
                    Case ReportSelection.Charge_Summary_By_Extension
                        Return FnChargeDetailNameOrNumber
                    Case ReportSelection.Charge_Summary_By_Rollup_Org_And_Extension
                        'Detail would be extension                                                 
                        Return FnOrgName
                    Case Else
                        Throw New ApplicationException(ThrowReportLevelMissingExceptionText)
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property HasLookupGUID() As Boolean
            Get
                Return FnLookupGUID(False) <> String.Empty
            End Get
        End Property
        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property FnLookupGUID() As String
            Get
                Return FnLookupGUID(True)
            End Get
        End Property
        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property FnLookupGUID(ByVal throwExceptionIfMissing As Boolean) As String
            Get
                Select Case m_parentTemplate.ReportSelection
                    Case ReportSelection.Charge_Summary_By_Org_And_Extension
                        'Lookup would be OrgGUID, ExtensionGUID                  
                        Return FnOrgGUID
                    Case ReportSelection.Charge_Summary_By_Organization
                        Return FnOrgGUID
                    Case ReportSelection.Charge_Summary_By_Accounts_Top_Organization
                        Return FnOrgGUID
                    Case ReportSelection.Charge_Summary_By_Rollup_Organization_And_Account
                        Return FnOrgGUID
                    Case ReportSelection.Charge_Summary_By_Rollup_Organization
                        Return FnOrgGUID
                    Case ReportSelection.Charge_Summary_By_Rollup_Org_And_Extension
                        'Lookup would be OrgGUID, ExtensionGUID                                                 
                        Return FnOrgGUID
                    Case Else
                        If throwExceptionIfMissing Then
                            Throw New ApplicationException(ThrowReportLevelMissingExceptionText)
                        Else
                            Return String.Empty
                        End If
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property HasAdditionalDetail() As Boolean
            Get
                Return FnAdditionalDetail(False) <> String.Empty
            End Get
        End Property
        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property FnAdditionalDetail() As String
            Get
                Return FnAdditionalDetail(True)
            End Get
        End Property
        ''' <summary>
        ''' Most common value - nothing if not shown - function ensures only defined value is exposed 
        ''' </summary>
        Public ReadOnly Property FnAdditionalDetail(ByVal throwExceptionIfMissing As Boolean) As String
            Get
                Select Case m_parentTemplate.ReportSelection
                    Case ReportSelection.Charge_Summary_By_Org_And_Extension
                        'For both report selections, provide ability to include extension number with organization in the report                        
                        Return FnChargeDetailNameOrNumber
                    Case ReportSelection.Charge_Summary_By_Rollup_Org_And_Extension
                        'For both report selections, provide ability to include extension number with organization in the report                                                 
                        Return FnChargeDetailNameOrNumber
                    Case Else
                        If throwExceptionIfMissing Then
                            Throw New ApplicationException(ThrowReportLevelMissingExceptionText)
                        Else
                            Return String.Empty
                        End If
                End Select
            End Get
        End Property
    End Class
    ''' <summary>
    ''' True if generating XLS wither on entry or exit 
    ''' </summary> 
    Public ReadOnly Property PortalIncludeXLS() As Boolean
        Get
            Return PortalGenerationOption = Unique.DTO.Table.BaseReportTemplate.ExportFileType.XLS OrElse _
                PortalGenerationOption = Unique.DTO.Table.BaseReportTemplate.ExportFileType.Both_XLS_and_PDF
        End Get
    End Property
    ''' <summary>
    ''' True if generating PDF wither on entry or exit 
    ''' </summary>
    Public ReadOnly Property PortalIncludePDF() As Boolean
        Get
            Return PortalGenerationOption = Unique.DTO.Table.BaseReportTemplate.ExportFileType.PDF OrElse _
                PortalGenerationOption = Unique.DTO.Table.BaseReportTemplate.ExportFileType.Both_XLS_and_PDF
        End Get
    End Property
#End Region
End Class

End Namespace
