' Supplies the account-level sections of a billing report by holding three section builders for
' each of seven section kinds: call details, call details by type, one-time charges, recurring
' charges, call summary by type, recurring summary by item and one-time summary by item. The three
' builders of a kind differ only in their charge filter: all charges, reimbursable only or
' non-reimbursable only. All twenty-one are created up front in the constructor from the base
' helper's bill history and currency symbol. The overridden lookup properties then return the
' right builder for a requested charge filter. LoadSectionValuesList reshapes the base class's
' common values for an account report, and DoDispose releases every builder.
#Region "Imports"

Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.CAIRS.Core.Business.Billing.Report.Config
Imports Unique.CAIRS.Core.Business.Billing.Report.Builder
Imports Unique.CAIRS.Core.Business.Billing.Report.Config.Main
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.DTO.Table.BaseBillingReportConfigurationSection

#End Region

Namespace Billing.Report.Builder

''' <summary>
''' Account-specific variant of the base separation helper: every builder it returns is an
''' "ForAccount" command, and the header values it supplies are relabelled for an account rather
''' than a location.
''' </summary>
Friend Class SeparationByAccountHelper
    Inherits BaseReportSeparationHelper

#Region "Fields"
    ' Call Details
    Dim m_CmdCallDetail As CmdCallDetailsForAccount
    ''' <summary>
    ''' Each section kind keeps this same trio of fields, indexed by ChargeTypeIncludeOption
    ''' All_Charges, Reimbursable_Only and NonReimbursable_Only in that order; the matching property
    ''' below maps the option to the field.
    ''' </summary>
    Dim m_cmdReimburseCallDetail As CmdCallDetailsForAccount
    Dim m_cmdNonReimburseCallDetail As CmdCallDetailsForAccount

    ' OneTime Charges
    Dim m_CmdOneTime As CmdOneTimeForAccount
    ''' <summary>
    ''' Filled by InitCommands_OneTimeForAccount with the Reimbursable_Only filter; the
    ''' non-reimbursable field beside it gets NonReimbursable_Only.
    ''' </summary>
    Dim m_cmdReimburseOneTime As CmdOneTimeForAccount
    Dim m_cmdNonReimburseOneTime As CmdOneTimeForAccount

    ' Recurring Charges
    Dim m_CmdRecurring As CmdRecurringForAccount
    ''' <summary>
    ''' Created and disposed together with m_CmdRecurring; SectionBuilderRecurringCharges is the
    ''' only reader of these three fields.
    ''' </summary>
    Dim m_cmdReimburseRecurring As CmdRecurringForAccount
    Dim m_cmdNonReimburseRecurring As CmdRecurringForAccount

    'call details by type
    Dim m_CmdByTypeCallDetail As CmdCallDetailsByTypeForAccount
    Dim m_cmdReimburseByTypeCallDetail As CmdCallDetailsByTypeForAccount
    Dim m_cmdNonReimburseByTypeCallDetail As CmdCallDetailsByTypeForAccount

    'Call Summary 
    Dim m_CmdCmdCallSummaryByTypeForAccount As CmdCallSummaryByTypeForAccount
    Dim m_cmdReimburseCmdCallSummaryByTypeForAccount As CmdCallSummaryByTypeForAccount
    Dim m_cmdNonReimburseCmdCallSummaryByTypeForAccount As CmdCallSummaryByTypeForAccount

    'Recurring Summary By Item
    Dim m_CmdCmdRecurringSummaryByTypeForAccount As CmdRecurringSummaryByItemForAccount
    ''' <summary>
    ''' Despite the "ByType" in the name, this field holds a by-item recurring summary command, as
    ''' do its two neighbours.
    ''' </summary>
    Dim m_cmdReimburseCmdRecurringSummaryByTypeForAccount As CmdRecurringSummaryByItemForAccount
    Dim m_cmdNonReimburseCmdRecurringSummaryByTypeForAccount As CmdRecurringSummaryByItemForAccount

    'One Time Summary By Item
    Dim m_CmdCmdOneTimeSummaryByTypeForAccount As CmdOneTimeSummaryByItemForAccount
    ''' <summary>
    ''' Like the recurring summary trio, these hold by-item one-time summary commands under "ByType"
    ''' names.
    ''' </summary>
    Dim m_cmdReimburseCmdOneTimeSummaryByTypeForAccount As CmdOneTimeSummaryByItemForAccount
    Dim m_cmdNonReimburseCmdOneTimeSummaryByTypeForAccount As CmdOneTimeSummaryByItemForAccount

#End Region

#Region "C'TOR"

    ''' <summary>
    ''' The three arguments go straight to the base constructor; this class keeps no copy and reads
    ''' them back through HelpBillHistory and CurrencySymbol.
    ''' </summary>
    Public Sub New(
        ByVal p_billHistory As History,
        ByVal p_main As Main,
        ByVal p_currencySymbol As String)

        ' The base constructor must run first because every InitCommands_* method reads
        ' HelpBillHistory and CurrencySymbol from the base class when creating its commands.
        MyBase.New(p_billHistory, p_main, p_currencySymbol)
        ' Builders are created eagerly, so after construction every lookup property returns a
        ' non-Nothing builder until DoDispose runs.
        InitCommands()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Runs each per-kind initialiser once; together they fill all twenty-one command fields. A new
    ''' section kind needs its initialiser called here, a lookup property and matching lines in
    ''' DoDispose.
    ''' </summary>
    Private Sub InitCommands()
        InitCommands_CallDetails()
        InitCommands_CallDetailsByTypeForAccount()
        InitCommands_OneTimeForAccount()
        InitCommands_RecurringForAccount()
        InitCommands_CallSummaryByTypeForAccount()
        InitCommands_RecurringSummaryByItemForAccount()
        InitCommands_OneTimeSummaryByItemForAccount()
    End Sub

    ''' <summary>
    ''' Produces the header values for an account report as a one-item list. It starts from the base
    ''' class's common values and overwrites account fields with their customer or location-manager
    ''' equivalents. Fields that only make sense for a location get fixed placeholder text instead.
    ''' </summary>
    Protected Overrides Function LoadSectionValuesList() As System.Collections.Generic.List(Of _
        ISectionDataValue)

        ' The account fields below are written onto the object that CommonValues returns, and that
        ' same object is what ends up in the returned list.
        Dim l_sectionDataValue As ISectionDataValue = Me.CommonValues

        ' The account ID is taken from the customer ID already present in the common values, so
        ' the read must come after CommonValues is loaded.
        l_sectionDataValue.SetValue(
            ElementDataField.AccountID,
            l_sectionDataValue.GetValue(ElementDataField.CustomerID))

        ' The account manager's name, phone and fax are copied from the location-manager fields,
        ' so the report template's account placeholders show the same contact as the location
        ' ones.
        l_sectionDataValue.SetValue(
            ElementDataField.AccountManager,
            l_sectionDataValue.GetValue(ElementDataField.LocationManager))

        l_sectionDataValue.SetValue(
            ElementDataField.AccountManagerPhone,
            l_sectionDataValue.GetValue(ElementDataField.LocationManagerPhone))

        l_sectionDataValue.SetValue(
            ElementDataField.AccountManagerFax,
            l_sectionDataValue.GetValue(ElementDataField.LocationManagerFax))

        ' From here on, seven fields get the literal "N/A for Account Reports" rather than a real
        ' value: account reference, both last-bill dates, unit count, terms, discount and discount
        ' type.
        l_sectionDataValue.SetValue(
            ElementDataField.AccountReference,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.LastLmBillDate,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.LastAmBillDate,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.NumUnits,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.Terms,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.Discount,
            "N/A for Account Reports")

        l_sectionDataValue.SetValue(
            ElementDataField.DiscountType,
            "N/A for Account Reports")

        ' An account report yields exactly one set of section values, so the list always has one
        ' element; callers expecting several separations get a single entry.
        Dim l_returnList As New System.Collections.Generic.List(Of ISectionDataValue)

        l_returnList.Add(l_sectionDataValue)

        Return l_returnList
    End Function

    ''' <summary>
    ''' Disposes each of the twenty-one builders and then clears its field, so after this call every
    ''' lookup property returns Nothing instead of a disposed builder.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(m_CmdCallDetail)
        m_CmdCallDetail = Nothing
        ObjectHelper.DisposeExistingObject(m_CmdByTypeCallDetail)
        m_CmdByTypeCallDetail = Nothing

        ' The one-time and recurring all-charges builders are released here, followed by the
        ' reimbursable and then the non-reimbursable trios of the first four kinds.
        ObjectHelper.DisposeExistingObject(m_CmdOneTime)

        m_CmdOneTime = Nothing

        ObjectHelper.DisposeExistingObject(m_CmdRecurring)
        m_CmdRecurring = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseCallDetail)
        m_cmdReimburseCallDetail = Nothing
        ObjectHelper.DisposeExistingObject(m_cmdReimburseByTypeCallDetail)
        m_cmdReimburseByTypeCallDetail = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseOneTime)

        m_cmdReimburseOneTime = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseRecurring)
        m_cmdReimburseRecurring = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCallDetail)
        m_cmdNonReimburseCallDetail = Nothing
        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseByTypeCallDetail)
        m_cmdNonReimburseByTypeCallDetail = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseOneTime)

        m_cmdNonReimburseOneTime = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseRecurring)
        m_cmdNonReimburseRecurring = Nothing

        ' The three summary kinds are released last, each trio in all, reimbursable,
        ' non-reimbursable order.
        ObjectHelper.DisposeExistingObject(m_CmdCmdCallSummaryByTypeForAccount)
        m_CmdCmdCallSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseCmdCallSummaryByTypeForAccount)
        m_cmdReimburseCmdCallSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCmdCallSummaryByTypeForAccount)
        m_cmdNonReimburseCmdCallSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_CmdCmdRecurringSummaryByTypeForAccount)
        m_CmdCmdRecurringSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseCmdRecurringSummaryByTypeForAccount)
        m_cmdReimburseCmdRecurringSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCmdRecurringSummaryByTypeForAccount)
        m_cmdNonReimburseCmdRecurringSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_CmdCmdOneTimeSummaryByTypeForAccount)
        m_CmdCmdOneTimeSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdReimburseCmdOneTimeSummaryByTypeForAccount)
        m_cmdReimburseCmdOneTimeSummaryByTypeForAccount = Nothing

        ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCmdOneTimeSummaryByTypeForAccount)
        m_cmdNonReimburseCmdOneTimeSummaryByTypeForAccount = Nothing
    End Sub

#Region "Call Details"

    ''' <summary>
    ''' Creates the three call-detail builders for this account's bill history, one per charge
    ''' filter, all formatting amounts with the same currency symbol.
    ''' </summary>
    Private Sub InitCommands_CallDetails()
        m_CmdCallDetail = New CmdCallDetailsForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseCallDetail = New CmdCallDetailsForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseCallDetail = New CmdCallDetailsForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)
    End Sub

    ''' <summary>
    ''' Marked Default, so the helper can be indexed directly by a charge option, for example
    ''' helper(ChargeTypeIncludeOption.Reimbursable_Only) gives m_cmdReimburseCallDetail. It selects
    ''' a prebuilt builder rather than creating one, so repeated reads return the same instance.
    ''' </summary>
    Protected Overloads Overrides Default ReadOnly Property SectionBuilderCallDetails(
            ByVal p_chargeType As ChargeTypeIncludeOption) _
        As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdCallDetail
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseCallDetail
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseCallDetail
                Case Else
                    ' Any option value outside the three handled ones, for instance one added to
                    ' the enum later, raises EnumNotImplementedException carrying the value's name
                    ' rather than returning Nothing.
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property

#End Region

#Region "OneTime Charges"

    ''' <summary>
    ''' Same pattern as the call-detail initialiser, producing one-time charge builders for the all,
    ''' reimbursable and non-reimbursable filters.
    ''' </summary>
    Private Sub InitCommands_OneTimeForAccount()

        m_CmdOneTime = New CmdOneTimeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseOneTime = New CmdOneTimeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseOneTime = New CmdOneTimeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)

    End Sub

    ''' <summary>
    ''' Picks the one-time charge builder whose filter matches the requested option; for example,
    ''' NonReimbursable_Only returns m_cmdNonReimburseOneTime, which was created with that same
    ''' option.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderOneTimeCharges(
        ByVal p_chargeType As ChargeTypeIncludeOption) _
            As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdOneTime
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseOneTime
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseOneTime
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property

#End Region

#Region "Recurring Charges"

    ''' <summary>
    ''' Creates the recurring charge builders; each one receives its filter at construction, so the
    ''' filter cannot be changed afterwards through this class.
    ''' </summary>
    Private Sub InitCommands_RecurringForAccount()

        m_CmdRecurring = New CmdRecurringForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseRecurring = New CmdRecurringForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseRecurring = New CmdRecurringForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)

    End Sub

    ''' <summary>
    ''' Returns the recurring charge builder for the option, throwing for unknown options just like
    ''' the other lookup properties.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderRecurringCharges(
        ByVal p_chargeType As ChargeTypeIncludeOption) _
            As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdRecurring
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseRecurring
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseRecurring
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property

#End Region

#Region "Call Details By Type"

    ''' <summary>
    ''' Builds the by-type call-detail trio; this is the second initialiser InitCommands calls,
    ''' straight after the plain call details.
    ''' </summary>
    Private Sub InitCommands_CallDetailsByTypeForAccount()

        m_CmdByTypeCallDetail = New CmdCallDetailsByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseByTypeCallDetail = New CmdCallDetailsByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseByTypeCallDetail = New CmdCallDetailsByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)

    End Sub

    ''' <summary>
    ''' Maps the charge option to the by-type call-detail builder; the returned instance is shared,
    ''' so the caller should not dispose it because DoDispose already does.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderCallDetailsByType(
    ByVal p_chargeType As ChargeTypeIncludeOption) _
    As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdByTypeCallDetail
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseByTypeCallDetail
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseByTypeCallDetail
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property

#End Region

#Region "Call Summary By Type"

    ''' <summary>
    ''' Creates the call summary by type builders, one per charge filter, from the same bill history
    ''' as the detail sections.
    ''' </summary>
    Private Sub InitCommands_CallSummaryByTypeForAccount()

        m_CmdCmdCallSummaryByTypeForAccount = New CmdCallSummaryByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseCmdCallSummaryByTypeForAccount = New CmdCallSummaryByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseCmdCallSummaryByTypeForAccount = New CmdCallSummaryByTypeForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)

    End Sub

    ''' <summary>
    ''' Returns the call summary builder for the option; the three Case branches must stay in step
    ''' with the three fields created in InitCommands_CallSummaryByTypeForAccount.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderCallSummaryByType(
    ByVal p_chargeType As ChargeTypeIncludeOption) _
    As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdCmdCallSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseCmdCallSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseCmdCallSummaryByTypeForAccount
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property

#End Region

#Region "Recurring Summary By Item"
    ''' <summary>
    ''' Creates the recurring summary builders, which are by-item commands, and stores them in the
    ''' "ByType" fields.
    ''' </summary>
    Private Sub InitCommands_RecurringSummaryByItemForAccount()

        m_CmdCmdRecurringSummaryByTypeForAccount = New CmdRecurringSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseCmdRecurringSummaryByTypeForAccount = New CmdRecurringSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseCmdRecurringSummaryByTypeForAccount = New CmdRecurringSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)
    End Sub

    ''' <summary>
    ''' Maps the charge option to a by-item recurring summary builder; for All_Charges it returns
    ''' m_CmdCmdRecurringSummaryByTypeForAccount.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderRecurringSummaryByItemCharges(
    ByVal p_chargeType As ChargeTypeIncludeOption) _
    As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdCmdRecurringSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseCmdRecurringSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseCmdRecurringSummaryByTypeForAccount
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property
#End Region

#Region "One Time Summary By Item"
    ''' <summary>
    ''' Last of the initialisers InitCommands calls; it creates the one-time summary by-item
    ''' builders for the three charge filters.
    ''' </summary>
    Private Sub InitCommands_OneTimeSummaryByItemForAccount()

        m_CmdCmdOneTimeSummaryByTypeForAccount = New CmdOneTimeSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.All_Charges,
            CurrencySymbol)

        m_cmdReimburseCmdOneTimeSummaryByTypeForAccount = New CmdOneTimeSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.Reimbursable_Only,
            CurrencySymbol)

        m_cmdNonReimburseCmdOneTimeSummaryByTypeForAccount = New CmdOneTimeSummaryByItemForAccount(
            HelpBillHistory,
            ChargeTypeIncludeOption.NonReimbursable_Only,
            CurrencySymbol)
    End Sub

    ''' <summary>
    ''' Returns the one-time summary builder matching the option, and throws
    ''' EnumNotImplementedException for any other value, the same as its sibling properties.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property SectionBuilderOneTimeSummaryByItemCharges(
    ByVal p_chargeType As ChargeTypeIncludeOption) _
    As ISectionBuilder
        Get
            Select Case p_chargeType
                Case ChargeTypeIncludeOption.All_Charges
                    Return m_CmdCmdOneTimeSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.Reimbursable_Only
                    Return m_cmdReimburseCmdOneTimeSummaryByTypeForAccount
                Case ChargeTypeIncludeOption.NonReimbursable_Only
                    Return m_cmdNonReimburseCmdOneTimeSummaryByTypeForAccount
                Case Else
                    Throw New EnumNotImplementedException(p_chargeType.ToString())
            End Select
        End Get
    End Property
#End Region

#End Region

End Class

End Namespace
