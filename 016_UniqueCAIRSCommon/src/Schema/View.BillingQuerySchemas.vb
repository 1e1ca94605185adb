' Declares, for many database views, a private nested schema class whose public fields each hold a
' new instance of a table or view schema class, giving the enclosing view one object per source it
' reads. Most of these classes are plain field lists. A few constructors pass selected fields to
' Utility helpers, either binding them to the current table or giving them alias names such as
' "Sub", "FY", "RunSub" or "TRANSFER_TO". VB runs field initializers before the constructor body,
' so the initialized fields are already built when those helpers are called, even where a field is
' declared below the constructor. Several views hold another view class as a member, so their
' schemas depend on that inner view's shape.
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Schema.Constants
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CAIRS.Common.Schema.Table.BillingFundedProgram.FundedProgramByMonth
Imports Unique.CAIRS.Common.Schema.View.Structure
Imports Unique.Framework.Billing.Dynamic.Execution.SubQuery
Imports Unique.DTO.Table.VendorInvoice
Imports Unique.DTO.Table.VendorInvoiceImportFile

Namespace Schema
Partial Public Class View
    Partial Public Class PortalInventoryCircuitList
        Implements IClsDatabaseView, IClsPrimaryRecord

#Region " Query Schema "

      ''' <summary>
      ''' Private, so only members of PortalInventoryCircuitList can create it. Each instance builds
      ''' thirteen new schema objects, one per field, so two QuerySchema instances share no schema
      ''' object.
      ''' </summary>
      Private Class QuerySchema

        Public Circuit As New Circuit
        Public Site As New Site
        ''' <summary>
        ''' BilledAssignment, BilledAssignmentAccounts, Assoc and CustomerCode recur with these same
        ''' field names and types in PortalInventoryDSNPhones.
        ''' </summary>
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentAccounts As New BilledAssignmentAccounts
        Public Assoc As New CustomerCodeBilledAssignmentAssoc
        Public CustomerCode As New BillingCustomerCode
        Public CircuitType As New CircuitType
        Public OrgData As New OrgData
        Public Segment As New Segment
        Public Assign As New Assignment
        Public CrossMain As New CrossConnect
        Public Building As New Building
        Public FirstPath As New ConnectivityFirstPath

        ''' <summary>
        ''' The initializers above have already run when this body executes, so FirstPath is a live
        ''' instance. It is the only member handed to the utility; the other twelve are left as
        ''' constructed.
        ''' </summary>
        Public Sub New()

          Utility.UpdateDbFieldsToReferenceCurrentTable(FirstPath)

        End Sub


      End Class

#End Region

    End Class
    Partial Public Class PortalInventoryDSNPhones
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Uses the same four billing members as the circuit list, but starts from PrimaryNumberOnSet
      ''' and SetMain instead of circuit and site. There is no constructor, so no member here is
      ''' passed to the utility.
      ''' </summary>
      Private Class QuerySchema

        Public PrimaryNumberOnSet As New PrimaryNumberOnSet
        Public SetMain As New SetMain
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentAccounts As New BilledAssignmentAccounts
        Public Assoc As New CustomerCodeBilledAssignmentAssoc
        Public CustomerCode As New BillingCustomerCode

      End Class

#End Region

    End Class
    'UNI-2942 support for KSU button sets
    Partial Public Class ConfiguredSetByCallPickupGroup
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' [Switch] uses VB bracket escaping; the brackets are not part of the name, so code refers
      ''' to the member as Switch.
      ''' </summary>
      Private Class QuerySchema
        Public SetMain As New SetMain
        Public SetButton As New SetButton
        Public DirectoryLine As New DirectoryLine
        Public NumberPlanListing As New NumberPlanListing
        Public Site As New Site
        Public [Switch] As New [Switch]
        Public PortDetail As New PortDetail
        Public CallPickUpGroup As New CallPickUpGroup
        Public Member As New CallPickUpGroupMember

      End Class
#End Region

    End Class

    Partial Public Class CallPickupGroupMemberDetail
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Declares the same nine fields, with the same names and types in the same order, as the
      ''' schema in ConfiguredSetByCallPickupGroup. The two differ only in which view encloses them.
      ''' </summary>
      Private Class QuerySchema
        Public SetMain As New SetMain
        Public SetButton As New SetButton
        Public DirectoryLine As New DirectoryLine
        Public NumberPlanListing As New NumberPlanListing
        Public Site As New Site
        Public [Switch] As New [Switch]
        Public PortDetail As New PortDetail
        Public CallPickUpGroup As New CallPickUpGroup
        Public Member As New CallPickUpGroupMember

      End Class
#End Region

    End Class
    Partial Public Class CALTETIXStationAddressAssocView
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Links a station association to its address; CALTETIXAddressStations holds these two tables plus
      ''' CALTETIXStation.
      ''' </summary>
      Private Class QuerySchema
        ''' <summary>
        ''' Every CALTETIX schema in this file uses the sch prefix, and each table type keeps one
        ''' field name across those views. For example, CALTETIXAddress is schCALTETIXAddress in all
        ''' five.
        ''' </summary>
        Public schCaltetixStatAddrAssoc As New CALTETIXStationAddressAssoc
        Public schCALTETIXAddress As New CALTETIXAddress
      End Class

#End Region

    End Class

    Partial Public Class CALTETIXUserAddresses
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Joins a user to addresses through CALTETIXUserAddressAssoc; CALTETIXAddressUsers holds the same
      ''' three tables listed from the address side.
      ''' </summary>
      Private Class QuerySchema
        ''' <summary>
        ''' Lists user, then association, then address. The association is the middle member because
        ''' it is the only one related to both ends.
        ''' </summary>
        Public schCaltetixUser As New CALTETIXUser
        Public schCaltetixUserAddrAssoc As New CALTETIXUserAddressAssoc
        Public schCALTETIXAddress As New CALTETIXAddress
      End Class

#End Region

    End Class

    Partial Public Class CALTETIXUserAddressAssocView
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Mirrors CALTETIXStationAddressAssocView with the user association in place of the station
      ''' one: two members, the association followed by the address.
      ''' </summary>
      Private Class QuerySchema
        Public schCaltetixUserAddrAssoc As New CALTETIXUserAddressAssoc
        Public schCALTETIXAddress As New CALTETIXAddress
      End Class

#End Region

    End Class

    Partial Public Class CALTETIXAddressStations
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Station-side counterpart to CALTETIXUserAddresses: station, station association, then
      ''' address, with the association again between the two ends.
      ''' </summary>
      Private Class QuerySchema
        Public schCaltetixStation As New CALTETIXStation
        Public schCaltetixStatAddrAssoc As New CALTETIXStationAddressAssoc
        Public schCALTETIXAddress As New CALTETIXAddress
      End Class

#End Region

    End Class

    Partial Public Class CALTETIXAddressUsers
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema
        ''' <summary>
        ''' The reverse of CALTETIXUserAddresses: starts from the address and reaches users through the
        ''' same association.
        ''' </summary>
        Public schCALTETIXAddress As New CALTETIXAddress
        Public schCaltetixUserAddrAssoc As New CALTETIXUserAddressAssoc
        Public schCaltetixUser As New CALTETIXUser
      End Class

#End Region

    End Class

    Partial Public Class DynamicBillingSubtotal
        Implements IClsDatabaseView


#Region " View Schema "
      ''' <summary>
      ''' The constructor is written before the field declarations, but VB runs the four New
      ''' initializers first. BillingPeriod, SubTotal, FiscalYear and Run are therefore instances,
      ''' not Nothing, by the time the utility calls run.
      ''' </summary>
      Private Class ViewSchema
        Public Sub New()
          ' Only SubTotal and BillingPeriod go to this call. FiscalYear and Run reach the utility
          ' only through the alias call below.
          Utility.UpdateDbFieldsToReferenceCurrentTable(SubTotal, BillingPeriod)
          ' Arguments alternate schema then alias: SubTotal gets "Sub", FiscalYear gets "FY", and
          ' Run gets "RunSub". BillingPeriod gets no alias here.
          Utility.SetDbAliasNames(SubTotal, "Sub", FiscalYear, "FY", Run, "RunSub")
        End Sub
        Public BillingPeriod As New BillingPeriod
        Public SubTotal As New BillingPeriodAggregate
        Public FiscalYear As New BillingFiscalYear
        Public Run As New BillingPeriodRun
      End Class
#End Region

    End Class

    Partial Public Class DynamicBillingImportedCalls
        Implements IClsDatabaseView


#Region " View Schema "
      ''' <summary>
      ''' This view Defines a call as a charge including any assignment subtoltal associationed with the call record.
      ''' </summary>
      Private Class ViewSchema

        ''' <summary>
        ''' Holds only the call record and the run. There is no constructor, so neither schema is
        ''' given an alias or passed to the utility.
        ''' </summary>
        Public CallRecord As New BillingPeriodImportedCalls
        Public Run As New BillingPeriodRun
      End Class
#End Region

    End Class

    Partial Public Class DynamicBillingInvoiceDiscrepancies
        Implements IClsDatabaseView


#Region " View Schema "
      Private Class ViewSchema

        Public Invoice As New VendorInvoice
        Public Vendor As New Vendor
        ''' <summary>
        ''' Typed BillingPeriodInvoice. The field name states the role this schema plays in this
        ''' view, not a separate table type.
        ''' </summary>
        Public Discrepancy As New BillingPeriodInvoice
      End Class
#End Region

    End Class

    Partial Public MustInherit Class FundedProgramDynamicBillingSummaryBase
        Implements IClsDatabaseView


#Region " View Schema "
      ''' <summary>
      ''' MustInherit base. Because this nested class is Private, derived views cannot reach it;
      ''' only members declared in FundedProgramDynamicBillingSummaryBase itself can use it.
      ''' </summary>
      Private Class ViewSchema

        Public Assoc As New BillingFundedProgramAccountAssoc
        Public FundedProgram As New BillingFundedProgram
        Public SubTotal As New BillingPeriodAggregate
      End Class
#End Region

    End Class


#Region " Cell Billing Views "

    Partial Public Class DynamicBillingCallTransfer
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' FromCalls and ToCalls are two separate instances of the same table schema. Only ToCalls is
      ''' passed to the utility together with the alias, which gives the two sides of the transfer
      ''' distinct references; FromCalls is passed to nothing.
      ''' </summary>
      Private Class ViewSchema

        Public FromCalls As New Table.BillingPeriodImportedCalls
        Public ToCalls As New Table.BillingPeriodImportedCalls

        ''' <summary>
        ''' The initializer runs before the constructor, so the constructor hands "TRANSFER_TO" to
        ''' the utility. Reassigning this public field later changes what FnToCalls returns but not
        ''' what was passed at construction, and the two would then disagree.
        ''' </summary>
        Public AliasTo As String = "TRANSFER_TO"

        Public Sub New()
          Utility.UpdateDbFieldsToReferenceCurrentTable(ToCalls, AliasTo)
        End Sub

        ''' <summary>
        ''' Builds the qualified column text from the current AliasTo and the enum member's name.
        ''' For an enum member named M, it returns "TRANSFER_TO.M". For a value that is not a
        ''' defined member, Enum.ToString yields its number, for example "TRANSFER_TO.7".
        ''' </summary>
        Public Function FnToCalls(whichField As Table.BillingPeriodImportedCalls.Fields) As String
          Return String.Concat(AliasTo, ".", whichField.ToString)
        End Function

      End Class

#End Region

    End Class

    Partial Public Class DynamicBillingBilledCallsSummary
        Implements IClsDatabaseView

#Region " Query Schema "
      ''' <summary>
      ''' Five members with no constructor. Rebilled sits beside the call record, run, period and
      ''' fiscal year, and none of them is aliased here.
      ''' </summary>
      Private Class QuerySchema

        Public CallRecord As New BillingPeriodImportedCalls
        Public Run As New BillingPeriodRun
        Public BillPeriod As New BillingPeriod
        Public FiscalYear As New BillingFiscalYear
        Public Rebilled As New BillingImportedCallRebilled
      End Class

#End Region

    End Class

    Partial Public Class DynamicBillingBilledCallChargesSummary
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Charges counterpart of the billed calls summary, reduced to the charge table and the
      ''' period, with the period held under the name Bill.
      ''' </summary>
      Private Class ViewSchema

        Public Charge As New BillingPeriodImportedCharges
        Public Bill As New BillingPeriod

      End Class

#End Region

    End Class

    Partial Public Class DynamicBillingCallChargeTransfer
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Same pattern as DynamicBillingCallTransfer, but over BillingPeriodImportedCharges. Each
      ''' class holds its own "TRANSFER_TO" string, so editing one leaves the other unchanged.
      ''' </summary>
      Private Class ViewSchema

        Public FromCalls As New Table.BillingPeriodImportedCharges
        Public ToCalls As New Table.BillingPeriodImportedCharges

        Public AliasTo As String = "TRANSFER_TO"

        Public Sub New()
          Utility.UpdateDbFieldsToReferenceCurrentTable(ToCalls, AliasTo)
        End Sub

        ''' <summary>
        ''' Returns the same alias-dot-member text as the call version, for example "TRANSFER_TO.M".
        ''' It accepts only the charges table's Fields enum.
        ''' </summary>
        Public Function FnToCalls(whichField As Table.BillingPeriodImportedCharges.Fields) As String
          Return String.Concat(AliasTo, ".", whichField.ToString)
        End Function

      End Class

#End Region

    End Class

#End Region

    Partial Public Class BillingPeriodMenuListView
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Two members, period and fiscal year. The run menu below declares these same two types and
      ''' adds the run and invoice.
      ''' </summary>
      Private Class QuerySchema
        Public BillingPeriod As New BillingPeriod
        Public FiscalYear As New BillingFiscalYear
      End Class

#End Region

    End Class

    Partial Public Class BillingRunMenuListView
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema
        Public BillingRun As New BillingPeriodRun
        Public BillingPeriod As New BillingPeriod
        Public FiscalYear As New BillingFiscalYear
        Public Invoice As New BillingPeriodInvoice
      End Class

#End Region

    End Class

    Partial Public MustInherit Class DynamicEnhancedUnbilledVendorRejectedBase
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Private to a MustInherit base, so derived views cannot construct it; only members of
      ''' DynamicEnhancedUnbilledVendorRejectedBase can.
      ''' </summary>
      Private Class QuerySchema
        ''' <summary>
        ''' Declaring a constructor with a parameter removes VB's implicit parameterless one, so a
        ''' charge schema must be supplied. The argument is stored as given, with no Nothing check.
        ''' </summary>
        Friend Sub New(chargeSchema As Interfaces.IVendorChargeSchemaBase)
          Invoice = New Unique.DTO.Table.VendorInvoice.SchemaName
          File = New Unique.DTO.Table.VendorInvoiceImportFile.SchemaName
          AccountApply = New MatchingCustomerAccount
          ' Typed by interface, so any schema implementing IVendorChargeSchemaBase can fill this
          ' slot. The base itself fixes only Invoice, File and AccountApply.
          Charge = chargeSchema
        End Sub
        ''' <summary>
        ''' These four fields have no initializers; the constructor above is the only place they are
        ''' set. Invoice and File use the fully qualified DTO SchemaName types.
        ''' </summary>
        Public Invoice As Unique.DTO.Table.VendorInvoice.SchemaName
        Public File As Unique.DTO.Table.VendorInvoiceImportFile.SchemaName
        Public Charge As Interfaces.IVendorChargeSchemaBase
        Public AccountApply As MatchingCustomerAccount
      End Class

#End Region

    End Class

    Partial Public Class DynamicEnhancedBilledVendorCallRejected
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Shares the field names Charge, Period, Run and Fiscal with the charge-rejected view below.
      ''' Only Charge's type differs, BillingPeriodImportedCalls here against
      ''' BillingPeriodImportedCharges there.
      ''' </summary>
      Private Class QuerySchema

        Public Charge As New BillingPeriodImportedCalls
        Public Period As New BillingPeriod
        Public Run As New BillingPeriodRun
        Public Fiscal As New BillingFiscalYear
      End Class

#End Region

    End Class

    Partial Public Class DynamicEnhancedBilledVendorCallChargeRejected
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema

        Public Charge As New BillingPeriodImportedCharges
        Public Period As New BillingPeriod
        Public Run As New BillingPeriodRun
        Public Fiscal As New BillingFiscalYear
      End Class

#End Region

    End Class

    Partial Public Class BillingRunSummaryMenu
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Combines fiscal year, run and period with BillingPeriodAggregate under the name Summary.
      ''' There is no constructor or alias.
      ''' </summary>
      Private Class QuerySchema

        Public FiscalYear As New BillingFiscalYear
        Public Run As New BillingPeriodRun
        Public Period As New BillingPeriod
        Public Summary As New BillingPeriodAggregate

      End Class

#End Region

    End Class

    Partial Public Class BillingRunRateSummary
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Single-member schema over the aggregate table.
      ''' </summary>
      Private Class QuerySchema

        Public Aggregate As New BillingPeriodAggregate

      End Class

#End Region

    End Class

    Partial Public Class BillingRunVendorCallNumberChargeTotals
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Single-member schema. BillingRunVendorCallNumberChargeTotalsAggregate uses this whole view
      ''' as its Total member, so changes to this view reach that one.
      ''' </summary>
      Private Class QuerySchema

        Public Total As New BillingPeriodImportedCharges

      End Class

#End Region

    End Class

    Partial Public Class BillingRunVendorCallTotals
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Single-member schema. BillingRunVendorCallTotalsAggregate uses this whole view as its
      ''' Total member.
      ''' </summary>
      Private Class QuerySchema

        Public Total As New BillingPeriodImportedCalls

      End Class

#End Region

    End Class

    Partial Public Class BillingRunVendorCallNumberChargeTotalsAggregate
        Implements IClsDatabaseView, IClsDependentViews

#Region " Query Schema "

      ''' <summary>
      ''' Total is a view class, not a table schema, which matches the enclosing class also
      ''' implementing IClsDependentViews.
      ''' </summary>
      Private Class QuerySchema

        Public Total As New BillingRunVendorCallNumberChargeTotals

        Public Sub New()

          ' Total is built by its initializer before this line runs, so the utility receives a
          ' live view instance.
          Utility.UpdateDbFieldsToReferenceCurrentTable(Total)

        End Sub

      End Class

#End Region

    End Class

    Partial Public Class BillingRunVendorCallTotalsAggregate
        Implements IClsDatabaseView, IClsDependentViews

#Region " Query Schema "

      Private Class QuerySchema

        ''' <summary>
        ''' Like the charge-number aggregate above, this holds the totals view rather than a table,
        ''' and passes it to the utility in the constructor.
        ''' </summary>
        Public Total As New BillingRunVendorCallTotals

        Public Sub New()

          Utility.UpdateDbFieldsToReferenceCurrentTable(Total)

        End Sub

      End Class

#End Region

    End Class

    Partial Public Class BillingRunCostTransferInvoices
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema

        Public BillingPeriodRun As New BillingPeriodRun
        ''' <summary>
        ''' Typed BillingPeriodImportedCharges despite the name ImportedCallNumber. It sits beside
        ''' ImportedCalls, so both imported tables are available to this view.
        ''' </summary>
        Public ImportedCallNumber As New BillingPeriodImportedCharges
        Public ImportedCalls As New BillingPeriodImportedCalls
        Public BillingPeriodInvoice As New BillingPeriodInvoice

      End Class

#End Region

    End Class

    Partial Public Class BillingPeriodFV50ByFunded
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Single-member schema over BillingPeriodFV50.
      ''' </summary>
      Private Class QuerySchema

        Public BillingPeriodFV50 As New BillingPeriodFV50

      End Class

#End Region

    End Class

    Partial Public Class BillingPeriodFB60ByFunded
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Single-member schema over BillingPeriodFB60.
      ''' </summary>
      Private Class QuerySchema

        Public BillingPeriodFB60 As New BillingPeriodFB60

      End Class

#End Region

    End Class

    Partial Public Class BillingPeriodCustomerCodeEmailStatus
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Pairs the period-level email table with the customer code.
      ''' BillingRunCustomerCodeEmailStatus pairs the run-level email table with the same customer
      ''' code type.
      ''' </summary>
      Private Class QuerySchema
        Public BillingPeriodEmail As New BillingPeriodEmail
        Public BillingCustomerCode As New BillingCustomerCode
      End Class

#End Region

    End Class

    Partial Public Class BillingRunInsufficientFundsDetails
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' Four members with no constructor: the insufficient-funds rows plus customer code, period
      ''' and run.
      ''' </summary>
      Private Class QuerySchema
        Public BillingRunInsufficientFunds As New BillingRunInsufficientFunds
        Public BillingCustomerCode As New BillingCustomerCode
        Public BillingPeriod As New BillingPeriod
        Public BillingPeriodRun As New BillingPeriodRun
      End Class

#End Region

    End Class

    Partial Public Class BillingRunCustomerCodeEmailStatus
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema
        Public BillingRunEmail As New BillingRunEmail
        Public BillingCustomerCode As New BillingCustomerCode
      End Class

#End Region

    End Class

    Partial Public Class CustomerCodeExpectedChargeDetail
        Implements IClsDatabaseView

#Region " Query Schema "

      ''' <summary>
      ''' The ImportedCalls and ImportedCharges variants below use the same ten field names in the
      ''' same order. Only the second member's table differs: BillingPeriodNumberAggregate here,
      ''' BillingPeriodImportedCalls or BillingPeriodImportedCharges there.
      ''' </summary>
      Private Class QuerySchema

        Public BillingCustomerCode As New BillingCustomerCode
        Public BillingPeriodNumberAggregate As New BillingPeriodNumberAggregate
        Public BillingPeriodRun As New BillingPeriodRun
        Public BillingPeriod As New BillingPeriod
        Public BillingFiscalYear As New BillingFiscalYear
        Public CustomerCodeAccountAssoc As New CustomerCodeAccountAssoc
        Public CustomerCodeBilledAssignmentAssoc As New CustomerCodeBilledAssignmentAssoc
        Public BillingAccount As New BillingAccount
        Public BilledAssignment As New BilledAssignment
        Public OrgData As New OrgData
        ''' <summary>
        ''' A plain string kept beside the schema objects, not a schema. Each of the three detail
        ''' variants holds its own "OuterQuery" value.
        ''' </summary>
        Public OuterQueryName As String = "OuterQuery"

      End Class

#End Region

    End Class

    Partial Public Class CustomerCodeExpectedChargeDetail_ImportedCalls
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema

        Public BillingCustomerCode As New BillingCustomerCode
        Public BillingPeriodImportedCalls As New BillingPeriodImportedCalls
        Public BillingPeriodRun As New BillingPeriodRun
        Public BillingPeriod As New BillingPeriod
        Public BillingFiscalYear As New BillingFiscalYear
        Public CustomerCodeAccountAssoc As New CustomerCodeAccountAssoc
        Public CustomerCodeBilledAssignmentAssoc As New CustomerCodeBilledAssignmentAssoc
        Public BillingAccount As New BillingAccount
        Public BilledAssignment As New BilledAssignment
        Public OrgData As New OrgData
        Public OuterQueryName As String = "OuterQuery"

      End Class

#End Region

    End Class

    Partial Public Class CustomerCodeExpectedChargeDetail_ImportedCharges
        Implements IClsDatabaseView

#Region " Query Schema "

      Private Class QuerySchema

        Public BillingCustomerCode As New BillingCustomerCode
        Public BillingPeriodImportedCharges As New BillingPeriodImportedCharges
        Public BillingPeriodRun As New BillingPeriodRun
        Public BillingPeriod As New BillingPeriod
        Public BillingFiscalYear As New BillingFiscalYear
        Public CustomerCodeAccountAssoc As New CustomerCodeAccountAssoc
        Public CustomerCodeBilledAssignmentAssoc As New CustomerCodeBilledAssignmentAssoc
        Public BillingAccount As New BillingAccount
        Public BilledAssignment As New BilledAssignment
        Public OrgData As New OrgData
        Public OuterQueryName As String = "OuterQuery"

      End Class

#End Region

    End Class

    Partial Public Class CustomerCodeExpectedChargeSummary
        Implements IClsDatabaseView
        Implements IClsChangedSchema

#Region " Query Schema "

      ''' <summary>
      ''' Holds the whole CustomerCodeExpectedChargeDetail view as Detail, so this summary's schema
      ''' follows that view's shape. PivotTable and MonthAbbr are plain name strings alongside it.
      ''' </summary>
      Private Class QuerySchema

        Public Detail As New CustomerCodeExpectedChargeDetail
        Public PivotTable As String = "PivotTable"
        Public MonthAbbr As String = "MonthAbbr"

      End Class

#End Region

    End Class

    ''' <summary>
    ''' a check/validation view for Unique.Cairs.BillHistory database that checks the 
    ''' validity of the imported history records
    ''' </summary>
    ''' <remarks>
    ''' Validations;
    ''' <list type="number">
    ''' <item>a valid POP has a Begin Date and End Date</item>
    ''' <item>a valid call record has a Subscriber Id and Account Number.Those account numbers has to be stored in Unique.Cairs.Billing database, BillPeriodAggregate table, Acct_Num column</item>
    ''' <item>a valid entry is a call record entry, or a adjustment entry, - i.e. it has initial row, sequence number 0</item>
    ''' </list>
    ''' </remarks>
    Partial Public Class BillingValidation
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Two members, the aggregate table and SubscriberMain. The class is named QuerySchema
      ''' although it sits in a "View Schema" region.
      ''' </summary>
      Private Class QuerySchema
        Public schBilling As New BillingPeriodAggregate
        Public schSubscriber As New SubscriberMain
      End Class

#End Region

    End Class

#Region " Phase 3 Views "

    Partial Public Class BillingAccountByFundedProgram
        Implements IClsDatabaseView


#Region " View Schema "
      ''' <summary>
      ''' Links account to funded program through the association, with the account category as a
      ''' fourth member.
      ''' </summary>
      Private Class ViewSchema
        Public BillingAccount As New BillingAccount
        Public Assoc As New BillingFundedProgramAccountAssoc
        Public FundedProgram As New BillingFundedProgram
        Public Category As New BillingAccountCategory
      End Class

#End Region

    End Class

    Partial Public Class FundedProgramCallTotal
        Implements IClsDatabaseView


#Region " View Schema "
      ''' <summary>
      ''' The underfunded transfers view below declares these same eight fields and adds Transfer.
      ''' </summary>
      Private Class ViewSchema

        Public Vendor As New Vendor
        Public VendorInvoice As New VendorInvoice
        Public VendorInvoiceImportFile As New VendorInvoiceImportFile
        Public CallRecord As New CallRecord
        Public OrgData As New OrgData
        Public BillingAccount As New BillingAccount
        Public BillingFundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingFundedProgram As New BillingFundedProgram
      End Class

#End Region

    End Class

    Partial Public Class FundedProgramUnderfundedTransfersByAccount
        Implements IClsDatabaseView

#Region " View Schema "
      Private Class ViewSchema

        Public Vendor As New Vendor
        Public VendorInvoice As New VendorInvoice
        Public VendorInvoiceImportFile As New VendorInvoiceImportFile
        Public CallRecord As New CallRecord
        Public OrgData As New OrgData
        Public BillingAccount As New BillingAccount
        Public BillingFundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingFundedProgram As New BillingFundedProgram

        ''' <summary>
        ''' The only member that differs from FundedProgramCallTotal's schema.
        ''' </summary>
        Public Transfer As New BillingFundedProgramNegativeBalanceTransfer
      End Class

#End Region

    End Class

    Partial Public Class FundedProgramResolvedTransferSummary
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Two members, the main and detail tables of the partial transfer resolution.
      ''' </summary>
      Private Class ViewSchema

        Public Main As New BillingFundedProgramPartialTransferResolutionMain
        Public Detail As New BillingFundedProgramPartialTransferResolutionDetail
      End Class

#End Region

    End Class

    Partial Public Class FundedProgramByAccount
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Account and funded program joined through the association. BillingFundedAccountYear below
      ''' keeps the association and account but swaps the funded program for the fiscal year.
      ''' </summary>
      Private Class ViewSchema
        Public Funded As New BillingFundedProgram
        Public Assoc As New BillingFundedProgramAccountAssoc
        Public Billing As New BillingAccount
      End Class

#End Region

    End Class

    Partial Public Class BillingFundedAccountYear
        Implements IClsDatabaseView

#Region " View Schema "
      Private Class ViewSchema
        Public Assoc As New BillingFundedProgramAccountAssoc
        Public Billing As New BillingAccount
        Public Year As New BillingFiscalYear
      End Class

#End Region

    End Class

#End Region

#Region " Phase 4 Views "

#Region " Mitel 5300 Views "

    Partial Public Class AS5300MenuList
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Directory holds the AS5300Phone schema. NPM and NPL are the number plan main and listing,
      ''' and OrganizationPath is OrgData.
      ''' </summary>
      Private Class ViewSchema
        Public Directory As New AS5300Phone
        Public [Switch] As New [Switch]
        Public NPM As New Table.NumberPlanMain
        Public NPL As New Table.NumberPlanListing
        Public OrganizationPath As New Table.OrgData
      End Class

#End Region

    End Class

    Partial Public Class AS5300ConnectivityView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Phone and switch with the assignment, cross connect, cross jack and building schemas.
      ''' </summary>
      Private Class ViewSchema
        Public AS5300Phone As New AS5300Phone
        Public [Switch] As New [Switch]
        Public Assignment As New Assignment
        Public CrossConnect As New CrossConnect
        Public CrossJack As New CrossJack
        Public Building As New Building
      End Class

#End Region

    End Class

    Partial Public Class AS5300AccountingView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Phone and switch with the billing account, billed assignment, billed assignment accounts,
      ''' organization and site schemas.
      ''' </summary>
      Private Class ViewSchema
        Public AS5300Phone As New AS5300Phone
        Public [Switch] As New [Switch]
        Public BillingAccount As New BillingAccount
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentAccounts As New BilledAssignmentAccounts
        Public OrgData As New OrgData
        Public Site As New Site
      End Class

#End Region

    End Class

    Partial Public Class AS5300EquipmentServicesView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Phone, switch and billed assignment, followed by the four equipment service tables under
      ''' the Billable names. The Cisco equipment view uses the same Billable names.
      ''' </summary>
      Private Class ViewSchema
        Public AS5300Phone As New AS5300Phone
        Public [Switch] As New [Switch]
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentItem As New Table.EquipmentServiceAssignedItem
        Public BillableItem As New Table.EquipmentServiceItem
        Public BillableCost As New Table.EquipmentServiceMain
        Public BillableCostType As New Table.EquipmentServiceType
      End Class

#End Region

    End Class

#End Region

#Region " Cisco Views "

    Partial Public Class CiscoMenuList
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' CiscoPhone and schCisco are two separate CiscoPhone instances in one schema. The phone
      ''' model and template members were added together with schCisco.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public Button As New CiscoButton
        Public Directory As New CiscoDirectory
        Public [Switch] As New [Switch]
        Public NumberPlanListing As New NumberPlanListing
        Public NumberPlanMain As New NumberPlanMain
        Public Organization As New OrgData
        Public Site As New Site

        '// UNI-3822 updates to 'MenuList' and 'spCiscoMenuListGet' stored procedure.
        '// will need phone model and phone template name in results for this view
        Public schPhoneMod As New CiscoPhoneModel
        Public schPhoneTemp As New CiscoPhoneTemplate
        Public schCisco As New CiscoPhone
      End Class

#End Region

    End Class

    Partial Public Class CiscoMenuListPrimary
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Reduced form of CiscoMenuList: the same phone, button, directory and switch members plus
      ''' the three sch members, without number plan, organization or site.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public Button As New CiscoButton
        Public Directory As New CiscoDirectory
        Public [Switch] As New [Switch]

        Public schPhoneMod As New CiscoPhoneModel
        Public schPhoneTemp As New CiscoPhoneTemplate
        Public schCisco As New CiscoPhone
      End Class

#End Region

    End Class

    Partial Public Class CiscoConnectivityView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Extends the phone, button, directory and switch members with the assignment, cross connect
      ''' and connection path schemas, and keeps the three sch members.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public Button As New CiscoButton
        Public Directory As New CiscoDirectory
        Public [Switch] As New [Switch]
        Public Assignment As New Assignment
        Public CrossConnect As New CrossConnect
        Public CrossJack As New CrossJack
        Public Building As New Building
        Public CrossTerminal As New CrossTerminal
        Public CrossPath As New CrossPath
        Public ConnectionGroup As New ConnectionGroup
        Public ConnectionPath As New ConnectionPath

        '// UNI-3822 updates to 'MenuList' and 'spCiscoMenuListGet' stored procedure.
        '// will need phone model and phone template name in results for this view
        Public schPhoneMod As New CiscoPhoneModel
        Public schPhoneTemp As New CiscoPhoneTemplate
        Public schCisco As New CiscoPhone

      End Class

#End Region

    End Class

    Partial Public Class CiscoAccountingView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Accounting counterpart that joins the Cisco members to the billing account, billed
      ''' assignment, organization and site. It again holds two separate CiscoPhone instances.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public Button As New CiscoButton
        Public Directory As New CiscoDirectory
        Public [Switch] As New [Switch]
        Public BillingAccount As New BillingAccount
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentAccounts As New BilledAssignmentAccounts
        Public OrgData As New OrgData
        Public Site As New Site
        Public schPhoneMod As New CiscoPhoneModel
        Public schPhoneTemp As New CiscoPhoneTemplate
        Public schCisco As New CiscoPhone
      End Class

#End Region

    End Class

    Partial Public Class CiscoEquipmentServicesView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Mirrors AS5300EquipmentServicesView, with the Cisco phone, button and directory in place
      ''' of the AS5300 phone.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public Button As New CiscoButton
        Public Directory As New CiscoDirectory
        Public [Switch] As New [Switch]
        Public BilledAssignment As New BilledAssignment
        Public BilledAssignmentItem As New Table.EquipmentServiceAssignedItem
        Public BillableItem As New Table.EquipmentServiceItem
        Public BillableCost As New Table.EquipmentServiceMain
        Public BillableCostType As New Table.EquipmentServiceType
      End Class

#End Region

    End Class

    Partial Public Class CiscoButtonSwitchView
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Two members, the phone and its button.
      ''' </summary>
      Private Class ViewSchema
        Public CiscoPhone As New CiscoPhone
        Public CiscoButton As New CiscoButton
      End Class

#End Region

    End Class

#End Region

#Region " Land Mobile Radios "

    Partial Public Class LandRadioSimpleList
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' [Type] uses bracket escaping; code refers to the member as Type.
      ''' </summary>
      Private Class ViewSchema
        Public LandRadio As New LandRadio
        Public [Type] As New LandRadioType
        Public Site As New Site
        Public Building As New Building
        Public OrgPath As New OrgData

        Public Sub New()
          ' Field initializers run right after this base call, so OrgPath is a live instance when
          ' the next line passes it to the utility. It is the only member passed.
          MyBase.New()

          Utility.UpdateDbFieldsToReferenceCurrentTable(OrgPath)
        End Sub
      End Class

#End Region

    End Class


#End Region

#Region " Global Search Views "

    Partial Public Class GlobalSearchAS5300
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Two members. The AS5300Phone schema is held under the name Directory, as in
      ''' AS5300MenuList.
      ''' </summary>
      Private Class ViewSchema
        Public Directory As New AS5300Phone
        Public [Switch] As New [Switch]
      End Class

#End Region

    End Class

#End Region

#End Region

#Region " Phase 5 Views "

    Partial Public Class AccountByTCODirectAssoc
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Private to AccountByTCODirectAssoc, so BaseAccountConsolidation cannot reach it. Account
      ''' links through the TCO, site and organization associations.
      ''' </summary>
      Private Class ViewSchema
        Public Account As New BillingAccount
        Public TCOAssoc As New TCODirectAccountAssoc
        Public Org As New OrgData
        Public SiteAssoc As New BillingAccountSiteAssoc
        Public OrgAssoc As New BillingAccountOrgAssoc
        Public Site As New Site
      End Class

#End Region

    End Class

    Partial Public Class TCOSubscriberByAccount
        Implements IClsDatabaseView
#Region " View Schema "
      ''' <summary>
      ''' Seven members covering TCO main, its account and subscriber links, SubscriberMain and the
      ''' organization associations.
      ''' </summary>
      Private Class ViewSchema
        Public TCOMain As New TCOMain
        Public TCODirectAccountAssoc As New TCODirectAccountAssoc
        Public TCOSubscribers As New TCOSubscribers
        Public SubscriberMain As New SubscriberMain
        Public OrgData As New OrgData
        Public BillingAccountOrgAssoc As New BillingAccountOrgAssoc
        Public OrgTCOAssoc As New OrgTCOAssoc
      End Class

#End Region

    End Class

    Partial Public Class AccountOrganizationPicklist
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Account and organization path joined through BillingAccountOrgAssoc.
      ''' </summary>
      Private Class ViewSchema
        Public BillingAccount As New BillingAccount
        Public BillingAccountOrgAssoc As New BillingAccountOrgAssoc
        Public OrganizationPath As New OrgData
      End Class

#End Region

    End Class

    Partial Public Class ConfiguredItemByAccount
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Manage holds BilledAssignmentAccounts, which links Account to BilledAssn. Site, Org and
      ''' Customer are the further members.
      ''' </summary>
      Private Class ViewSchema
        Public Account As New BillingAccount
        Public Manage As New BilledAssignmentAccounts
        Public BilledAssn As New BilledAssignment
        Public Site As New Site
        Public Org As New OrgData
        Public Customer As New BillingCustomerCode
      End Class

#End Region

    End Class

    Partial Public Class BilledInventoryDetail
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' One-time and recurring billed equipment tables, billed history, account and cycle plan.
      ''' </summary>
      Private Class ViewSchema
        Public EquipmentServiceBilledOneTime As New EquipmentServiceBilledOneTime
        Public EquipmentServiceBilledRecurring As New EquipmentServiceBilledRecurring
        Public BilledHistory As New BilledHistory
        Public BillingAccount As New BillingAccount
        Public BillingCyclePlan As New BillingCyclePlan
      End Class

#End Region

    End Class

#End Region

#Region " recent / old additions "
    Partial Public Class BillingPeriodFundingSummary
        Implements IClsDatabaseView

#Region " Query Schema "


#End Region

    End Class

    Partial Public Class VendorInvoiceImportedCallTotals
        Implements IClsDatabaseView

#Region " View Schema "

#End Region

    End Class

    Partial Public Class VendorInvoiceImportedCallChargeTotals
        Implements IClsDatabaseView

#Region " View Schema "

#End Region

    End Class

    Partial Public Class VendorInvoiceImportedChargeTotals
        Implements IClsDatabaseView

#Region " View Schema "

      ''' <summary>
      ''' Holds the equipment service main, item and assigned item tables together with the import
      ''' file and invoice.
      ''' </summary>
      Private Class ViewSchema
        Public EquipmentServiceMain As New EquipmentServiceMain
        Public EquipmentServiceItem As New EquipmentServiceItem
        Public EquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
        Public VendorInvoiceImportFile As New VendorInvoiceImportFile
        Public VendorInvoice As New VendorInvoice
      End Class

#End Region

    End Class

    Partial Public Class VendorInvoiceCallDetailSingle
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' VendorInvoiceCallDetail below declares these same eight fields and adds Vendor.
      ''' </summary>
      Private Class ViewSchema
        Public VendorInvoice As New VendorInvoice
        Public VendorInvoiceImportFile As New VendorInvoiceImportFile
        Public CallRecord As New CallRecord
        Public OrgData As New OrgData
        Public BillingAccount As New BillingAccount
        Public BillingFundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingFundedProgram As New BillingFundedProgram
        Public BilledHistory As New BilledHistory

      End Class

#End Region

    End Class

    Partial Public Class VendorInvoiceCallDetail
        Implements IClsDatabaseView

#Region " View Schema "
      Private Class ViewSchema

        ''' <summary>
        ''' The only member VendorInvoiceCallDetail has that VendorInvoiceCallDetailSingle lacks.
        ''' </summary>
        Public Vendor As New Vendor
        Public VendorInvoice As New VendorInvoice
        Public VendorInvoiceImportFile As New VendorInvoiceImportFile
        Public CallRecord As New CallRecord
        Public OrgData As New OrgData
        Public BillingAccount As New BillingAccount
        Public BillingFundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingFundedProgram As New BillingFundedProgram
        Public BilledHistory As New BilledHistory

      End Class

#End Region

    End Class

    Partial Public Class VendorInvoiceFailedRowImport
        Implements IClsDatabaseView

#Region " View Schema "
      ''' <summary>
      ''' Two members, the import file and its raw data row.
      ''' </summary>
      Private Class ViewSchema
        Public File As New VendorInvoiceImportFile
        Public Row As New VendorInvoiceImportFileRawDataRow
      End Class

#End Region

    End Class
#End Region
  End Class

End Namespace
