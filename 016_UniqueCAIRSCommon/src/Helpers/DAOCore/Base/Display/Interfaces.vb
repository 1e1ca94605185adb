Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Base.Display
	''' <summary>
	''' Clone returns the interface type, so callers get a copy they can change without a cast.
	''' </summary>
	Public Interface IDisplayField
		Inherits CoreBase.Root.DAOCore.DAODataCommand.ISelectField
		Function Clone() As IDisplayField
		''' <summary>
		''' The caption and the table and field names its translation is looked up under.
		''' </summary>
		Property Customization() As IFieldCustomizationProperties
		Property SystemDataType() As System.Type
		Property SystemVisibility() As Schema.BaseDisplayCustomization.Visibility
		Property SystemReadOnly() As Schema.BaseDisplayCustomization.IsReadonly
		Property UserVisible() As Boolean
		''' <summary>
		''' False when the system, security or the user hides the field.
		''' </summary>
		ReadOnly Property VisibleResolved() As Boolean
		''' <summary>
		''' The visibility and read-only state that security gives the field, and whether security
		''' set them at all.
		''' </summary>
		Property SecurityVisible() As Boolean
		ReadOnly Property HasSecurityVisible() As Boolean
		Property SecurityReadOnly() As Schema.BaseDisplayCustomization.IsReadonly
		ReadOnly Property HasSecurityReadOnly() As Boolean
	End Interface

	''' <summary>
	''' Clone is declared again with a typed result, next to the object-returning Clone from
	''' ICloneable.
	''' </summary>
	Public Interface IFieldCustomizationProperties
		Inherits ICloneable
		Property TableNameTranslationSource() As String
		Property FieldNameTranslationSource() As String
		Property Caption() As String
		Function Clone() As IFieldCustomizationProperties
	End Interface

	Public Interface ISearchableQuery
		Sub Initialize()

		Function CreateCommandBuilder() As CoreBase.Root.DAOCore.ICommandBuilder
		Function GetFinalSelectList(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder) As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
		Function GetSortList(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder) As List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem)
		Sub BuildQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		''' <summary>
		''' The Boolean result reports whether criteria were added to the builder under the given
		''' table alias.
		''' </summary>
		Function AddSearchCriteria(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal tableAlias As String) As Boolean
		ReadOnly Property SupportsLoadOnDemand() As Boolean
		ReadOnly Property SupportsSearchOnDemand() As Boolean
		ReadOnly Property UseSearchOnDemand() As Boolean
		''' <summary>
		''' Nothing means no block size is set.
		''' </summary>
		Property LoadOnDemandBlockSize() As Integer?
		ReadOnly Property LoadOnDemandStartRecord() As Integer
		'Gets the value from LoadOnDemandBlockSize but sets LoadOnDemandBlockSize to nothing,
		'So subsequent calls return nothing
		ReadOnly Property LoadOnDemandBlockSizeOverride() As Integer?

		ReadOnly Property SummaryInfo() As ISearchableSummary
	End Interface

	Public Interface ISearchableSummary
		'Return have we initialized a summary (or at least do we expect to need one)
		ReadOnly Property HasSummary() As Boolean
		'The actual fields that will be added to the final select statement
		ReadOnly Property SelectFieldList() As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
		'The group by fields the user has selected 
		ReadOnly Property UserGroupByList() As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
		'A list of additional fields that need to be added to the select statement.  These are typically
		'the result of computed select fields - computed select fields are the result of a group by selection
		Property AdditionalSelectFields() As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
		'Return the group by search object
		Function GetGroupBySearch() As Utilities.Search.Group
	End Interface
End Namespace

Namespace Helpers.DAOCore.Billing
	''' <summary>
	''' Statement totals for one billing account, all held as Decimal so money amounts avoid binary
	''' floating-point error.
	''' </summary>
	Public Interface IBilledHistoryBalanceData
		ReadOnly Property BillingAccountGuid As Guid
		ReadOnly Property PreviousBalance() As Decimal
		ReadOnly Property PaymentsAndAdjustments() As Decimal
		ReadOnly Property Charges() As Decimal
		ReadOnly Property BalanceDue() As Decimal
		ReadOnly Property IsMissionFundedReimbursable() As Boolean
		ReadOnly Property FiscalYear() As String
		''' <summary>
		''' Carries the balance forward from the given earlier statement; SetPreviousBalanceToZero
		''' is used instead when there is no earlier statement.
		''' </summary>
		Sub SetPreviousBalanceFromLastStatement(ByVal p_lastStatement As IBilledHistoryBalanceData)
		Sub SetPreviousBalanceToZero()
		Sub SetIsMissionFundedReimbursable(ByVal isMissionFundedReimbursable As Boolean)
	End Interface

	''' <summary>
	''' InstallDate always holds a value, while DeleteDate is nullable and may be left unset.
	''' </summary>
	Public Interface IEquipmentServiceAssignedItemForBilling
		Property InstallDate() As DateTime
		Property DeleteDate() As Nullable(Of DateTime)
		Property VendorMediaImportPrjFileGUID() As Guid
		Property Quantity() As Decimal
		Property OneTimeCost() As Decimal
		Property RecurringCost() As Decimal
		Property BilledAssignmentGuid() As Guid
	End Interface

End Namespace

Namespace Helpers.DAOCore.Billing.AccountDropdown
	Public Interface IDropdownParameters
		Property OrgGuid() As Guid
		Property SiteGuid() As Guid
		Property SubscriberGuid() As Guid
		''' <summary>
		''' Nullable, so a dropdown can be built with no charge type selected.
		''' </summary>
		Property ChargeType() As Nullable(Of DTO.Table.BilledAssignmentAccounts.ChargeType)
		Property ShouldReturnEmptyDropdown() As Boolean
		Property DropdownTableName() As String
		Function GetSettingOrgIsFilteredByAccount() As Boolean
		''' <summary>
		''' A HashSet gives constant-time checks of whether a GUID passes the filter.
		''' </summary>
		Property DropdownFilterGuidHashSet() As HashSet(Of Guid)
	End Interface
End Namespace

Namespace Helpers.DAOCore.Billing.CurrencyExchangeRate
	''' <summary>
	''' Responsible for managing all the changes required for a single currency exchange rate
	'''</summary>
	Public Interface ISingleRateManager
		Property EffectiveDate() As Date
		''' <summary>
		''' Both directions use this manager's single rate, in Decimal.
		''' </summary>
		Function ConvertSystemCurrencyToForeign(ByVal localCurrency As Decimal) As Decimal
		Function ConvertForeignCurrencyToSystem(ByVal foreignCurrency As Decimal) As Decimal
		Function GetCultureInfo() As Globalization.CultureInfo
	End Interface
End Namespace

Namespace Helpers.DAOCore.Repair.Base
	Public Interface IDatabaseRepair
		''' <summary>
		''' One repair pass; progress is reported through p_progress while it runs.
		''' </summary>
		Sub RunRepair(ByVal p_modelState As Utilities.ModelState, ByVal p_progress As Utilities.BaseClass.Progress.IProgressMessage)
	End Interface
End Namespace
