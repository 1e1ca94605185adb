' Declares view definitions as nested classes of Schema.View. They cover billing customer codes
' and accounts, standard sets and directories, vendor call imports, system metadata and portal
' charge detail. Most of these classes hold only a nested QuerySchema or ViewSchema, whose public
' fields create table definition objects; the CA1812 justifications say DatabaseViews reaches
' these nested classes through reflection. IntercomGroupsBySet instead builds its own column list
' and caches it in m_DbFields, which its properties share. The two dropdown managers inside
' StandardDirectorySingleRecord build SQL with a DAO command builder, run it, and return the
' filled DataTable.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities

Namespace Schema
	Partial Public Class View


#Region " Views "
		''' <summary>
		''' View for getting intercom_groups associated to a standard set
		''' 
		''' </summary>
		Partial Public Class IntercomGroupsBySet
			Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Builds the column list on first read and keeps it in m_DbFields, so every later read
			''' returns the same collection. The one property answers both
			''' IClsDataDefinition.DataFields and IClsDatabaseView.ViewFields.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' GetFields assigns m_DbFields itself before returning it, so the cache is set
					' whichever way the value arrives.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Creates a throwaway instance of each of the four table definitions only to read its
			''' table name and mapped column names. Each DBField pairs a source table and column
			''' with the view's own alias, taken from the Fields enum, and a .NET type. The
			''' collection keeps the order in which fields are added.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim setMainTable As New SetMain
				Dim setButtonTable As New SetButton
				Dim intGroup As New IntercomGroup
				Dim intGroupMember As New IntercomGroupMember

				m_DbFields = New DBFieldCollection
				' The alias is the enum member's name from ToString; ViewFieldItem looks fields up
				' by this same string, so the two must stay in step.
				m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.GUID), View.IntercomGroupsBySet.Fields.GUID.ToString, GetType(Guid)))
				' Button_Number is declared as Byte, so consumers of this column get values in the
				' 0 to 255 range of that type.
				m_DbFields.Add(New DBField(setButtonTable.TableName, setButtonTable.Fn(SetButton.Fields.Button_Number), View.IntercomGroupsBySet.Fields.Button_Number.ToString, GetType(Byte)))
				' Intercom_Name comes from IntercomGroup and Intercom_Address from
				' IntercomGroupMember; both are carried as strings.
				m_DbFields.Add(New DBField(intGroup.TableName, intGroup.Fn(IntercomGroup.Fields.Intercom_Name), View.IntercomGroupsBySet.Fields.Intercom_Name.ToString, GetType(String)))
				m_DbFields.Add(New DBField(intGroupMember.TableName, intGroupMember.Fn(IntercomGroupMember.Fields.Intercom_Address), View.IntercomGroupsBySet.Fields.Intercom_Address.ToString, GetType(String)))
				' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
				m_DbFields.Add(New DBField(String.Empty, "NULL", View.IntercomGroupsBySet.Fields.Branch.ToString, GetType(String)))
				' Src and Page follow the same pattern as Branch: an empty table name with the SQL
				' literal NULL as the expression. Typing them as String gives callers a string
				' column whose value is null in every row.
				m_DbFields.Add(New DBField(String.Empty, "NULL", View.IntercomGroupsBySet.Fields.Src.ToString, GetType(String)))
				m_DbFields.Add(New DBField(String.Empty, "NULL", View.IntercomGroupsBySet.Fields.Page.ToString, GetType(String)))
				Return m_DbFields
			End Function

			''' <summary>
			''' Looks up one column by the enum member's name, which matches the aliases set in
			''' GetFields. For example, Fields.Page returns the NULL-valued Page field.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					' ViewFields is the property, called with empty parentheses. It fills the
					' cache on first use, so this lookup works even before anything else has read
					' the field list.
					If m_DbFields Is Nothing Then m_DbFields = ViewFields()
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Returns the shared name stored on the class, so every instance reports the same view
			''' name under both interface members.
			''' </summary>
			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return View.IntercomGroupsBySet.ViewNameShared
				End Get
			End Property

		End Class


		''' <summary>
		''' Returns account information accessible to this customer code at this site via account assoc or BA or SC Layer
		''' </summary>
		''' <remarks></remarks>
		Public Class CustomerCodeAccountHistory : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Lists the tables that relate a customer code to accounts through billed assignments
			''' and through site associations, along with the organization path and the site.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' VB runs field initializers before the body of Sub New, so OrgPath already holds
				''' an OrgData instance here even though it is declared further down. Its fields are
				''' then re-pointed by UpdateDbFieldsToReferenceCurrentTable.
				''' </summary>
				Public Sub New()
					Utility.UpdateDbFieldsToReferenceCurrentTable(
						OrgPath
					)
				End Sub

				Public CustomerCode As New BillingCustomerCode
				Public AssocBilledAssn As New BilledAssignmentCustomerCodeAssoc
				Public AssocSite As New CustomerCodeSiteAssoc
				Public BilledAssignmentAccount As New BilledAssignmentAccounts
				Public Account As New BillingAccount

				Public OrgPath As New OrgData
				Public Site As New Site
			End Class

		End Class

		''' <summary>
		''' Returns a query for funding for the specified customer code. You must filter on
		''' an individual Fiscal Year to see active funding, or filter across all FYs to get historical info.
		''' </summary>
		''' <remarks>
		''' Right now only supports one level of funded program</remarks>
		Public Class CustomerCodeFunding : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' This schema has no constructor and no OrgData field, so unlike the account history
			''' schema it redirects no fields. It reaches funding through the funded program, its
			''' account association, and the fiscal year.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				Public CustomerCode As New BillingCustomerCode
				Public BillingAccount As New BillingAccount
				Public BillingFundedProgram As New BillingFundedProgram
				Public BillingFundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc
				Public CustomerCodeAccountAssoc As New CustomerCodeAccountAssoc
				Public BillingFiscalYear As New BillingFiscalYear
				Public CustomerCodeSiteAssoc As New CustomerCodeSiteAssoc
				Public Site As New Site
			End Class

		End Class

		''' <summary>
		''' Returns bill assn where they're directly linked to billable items via assignments
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Class CustomerCodeActiveAccounts : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Same constructor pattern as the account history schema. The body can use OrgPath
			''' because field initializers have already run.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				Public Sub New()
					Utility.UpdateDbFieldsToReferenceCurrentTable(
						OrgPath
					)
				End Sub

				''' <summary>
				''' The chain runs from the customer code, through the billed assignment association
				''' and the billed assignment accounts, to the billing account.
				''' </summary>
				Public CustomerCode As New BillingCustomerCode
				Public Assoc As New BilledAssignmentCustomerCodeAssoc
				Public BilledAssignmentAccount As New BilledAssignmentAccounts
				Public Account As New BillingAccount

				Public OrgPath As New OrgData
				Public Site As New Site
				Public AssocSite As New CustomerCodeSiteAssoc()
			End Class

		End Class

		''' <summary>
		''' Returns account information accessible to this customer code at this site via account assoc or BA or SC Layer
		''' </summary>
		''' <remarks></remarks>
		Public Class CustomerCodeEnhancedAccountHistory : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Relates accounts to customer codes through CustomerCodeAccountAssoc rather than
			''' billed assignments, with the fiscal year and site association alongside.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				Public FiscalYear As New BillingFiscalYear
				Public CustomerCode As New BillingCustomerCode
				Public AssocAccount As New CustomerCodeAccountAssoc
				Public AssocSite As New CustomerCodeSiteAssoc
				Public Account As New BillingAccount
				Public Site As New Site
			End Class

		End Class


		''' <summary>
		''' Returns active accounts available to a customer code during the year specified in the search filter--with out
		''' regard for site linkage.  Accounts are available if they are held in an account assoc directly or in a filter tied
		''' to a customer code via various model layers.  Capable of all org levels on CC layer.
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Class CustomerCodeEnhancedActiveAccounts : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Holds the same tables as the enhanced account history schema under different field
			''' names; Assoc here is the customer code account association.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				Public FiscalYear As New BillingFiscalYear
				Public CustomerCode As New BillingCustomerCode
				Public Assoc As New CustomerCodeAccountAssoc
				Public Account As New BillingAccount
				Public AssocSite As New CustomerCodeSiteAssoc()
				Public Site As New Site
			End Class

		End Class

		''' <summary>
		''' Returns active accounts available to a customer code/Site combination during the year specified in the search filter, based on customer code organization.
		''' Accounts are available if they are held in an account assoc directly or in a filter tied
		''' to a customer code via various model layers.  Capable of all org levels on CC layer.
		''' </summary>
		''' <remarks>
		''' </remarks>
		Public Class CustomerCodeEnhancedAccountOrg : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Named ViewSchema rather than QuerySchema. It adds OrgData and
			''' CustomerCodeOrganizationAssoc to the account tables, and it has no constructor, so
			''' OrgPath is not redirected.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class ViewSchema
				Public FiscalYear As New BillingFiscalYear
				Public CustomerCode As New BillingCustomerCode
				Public AccountAssoc As New CustomerCodeAccountAssoc
				Public Account As New BillingAccount
				Public AssocSite As New CustomerCodeSiteAssoc()
				Public Site As New Site
				Public OrgPath As New OrgData
				Public OrgAssoc As New CustomerCodeOrganizationAssoc
			End Class

		End Class

		''' <summary>
		''' The CA1812 suppression sits on the outer view class here, not on the nested schema.
		''' </summary>
		<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
		Public Class CustomerCodeBilledAssignmentAssocEditView : Implements IClsDatabaseView, IClsDataDefinition

			Private Class QuerySchema
				Public Assoc As New CustomerCodeBilledAssignmentAssoc
				Public ConfiguredItem As New BilledAssignment
			End Class

		End Class

		''' <summary>
		''' Pairs the customer code organization association with the org path data it points to;
		''' this view carries no suppression attribute.
		''' </summary>
		Public Class CustomerCodeOrganizationAssocEditView : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				Public Assoc As New CustomerCodeOrganizationAssoc
				Public Path As New OrgData
			End Class
		End Class

		''' <summary>
		''' View for list accounts for a given Fiscal Year
		''' </summary>

		Public Class BillingAccountByFiscalYearDropdown : Implements IClsDatabaseView, IClsDataDefinition
			''' <summary>
			''' Two tables only: accounts and the fiscal year they are listed under.
			''' </summary>
			Private Class QuerySchema
				Public Account As New BillingAccount
				Public FiscalYear As New BillingFiscalYear
			End Class
		End Class

		''' <summary>
		''' This view provides a BilledAssignment list with criteria to match a CustomerCode.
		''' </summary>
		Public Class CustomerCodeEnhancedBilledAssignmentSearch : Implements IClsDatabaseView, IClsDataDefinition
			''' <summary>
			''' Joins billed assignments to customer codes through
			''' CustomerCodeBilledAssignmentAssoc.
			''' </summary>
			Private Class QuerySchema
				Public BilledAssignment As New BilledAssignment
				Public Assoc As New CustomerCodeBilledAssignmentAssoc
				Public Code As New BillingCustomerCode
			End Class
		End Class

		''' <summary>
		''' Connects a customer code to subscribers through TCOCustomerCodeAssoc, TCOMain and
		''' TCOSubscribers.
		''' </summary>
		Public Class CustomerCodeTCORelationship : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				Public CustomerAssoc As New TCOCustomerCodeAssoc
				Public TCO As New TCOMain
				Public SubAssoc As New TCOSubscribers
				Public Subscriber As New SubscriberMain
			End Class
		End Class

		''' <summary>
		''' This QuerySchema is Friend, not Private, so other code in the same assembly can create
		''' it directly.
		''' </summary>
		Public Class VendorImportCallDetailAll : Implements IClsDatabaseView, IClsDataDefinition
			Friend Class QuerySchema

				''' <summary>
				''' The first group covers the vendor, invoice, import file and imported call
				''' record, plus the billed assignment and customer code chain and the subscriber.
				''' </summary>
				Public Vendor As New Vendor
				Public Invoice As New VendorInvoice
				Public File As New VendorInvoiceImportFile
				Public CallRecord As New VendorImportedCallRecord
				Public BilledAssignment As New BilledAssignment
				Public Assoc As New CustomerCodeBilledAssignmentAssoc
				Public CustomerCode As New BillingCustomerCode
				Public SubscriberMain As New SubscriberMain
				Public OrganizationPath As New OrgData

				''' <summary>
				''' Site and the two currency exchange rate tables are held next to the call data.
				''' </summary>
				Public Site As New Site
				Public ExchangeRateDetail As New CurrencyExchangeRateDetail
				Public ExchangeRateMain As New CurrencyExchangeRateMain

				''' <summary>
				''' The billing period run, the imported calls and the invoice import file make up
				''' the billing period side of the same view.
				''' </summary>
				Public Run As New BillingPeriodRun
				Public BPICalls As New BillingPeriodImportedCalls
				Public BPIImportFile As New BillingPeriodInvoiceImportFile
			End Class

		End Class

#End Region

#Region " Legacy Views "


#Region " Views that do not work in build "

		''' <summary>
		''' Only two tables: the imported call records and the import file they came from.
		''' </summary>
		Public Class VendorImportedVendorCallTotals : Implements IClsDatabaseView, IClsDataDefinition
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class ViewSchema
				Public CallRecord As New VendorImportedCallRecord
				Public VendorInvoiceImportFile As New VendorInvoiceImportFile
			End Class
		End Class

		Public Class GeneralTaskSimpleList : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class ViewSchema

				''' <summary>
				''' A general task with its type and status, and the org path, site and subscriber
				''' it can be tied to.
				''' </summary>
				Public GeneralTask As New GeneralTaskMain
				Public Type As New GeneralTaskType
				Public Status As New GeneralTaskStatus

				Public OrgPath As New OrgData
				Public Site As New Site
				Public Subscriber As New SubscriberMain

			End Class

		End Class

		Public Class HardwareSimpleList : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' This ViewSchema has no CA1812 suppression. Its constructor relies on field
			''' initializers having already created OrgPath.
			''' </summary>
			Private Class ViewSchema
				Public Sub New()
					Utility.UpdateDbFieldsToReferenceCurrentTable(
						OrgPath
					)
				End Sub

				Public Hardware As New Hardware
				Public Type As New HardwareType
				Public Vendor As New Vendor
				Public OrgPath As New OrgData
				Public Site As New Site
			End Class

		End Class

		Public Class CALTETIXPhoneImportView : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' The standard set template, set device, button and directory tables come first,
				''' followed by the CALTETIX association, address, station and device tables.
				''' </summary>
				Public StandardSetTemplate As New StandardSetTemplate
				Public StandardSetDevice As New StandardSetDevice
				Public StandardButton As New StandardButton
				Public StandardDirectory As New StandardDirectory

				Public CALTETIXButtonAssoc As New StandardButtonCALTETIXStationAddressAssoc
				Public CALTETIXStationAddressAssoc As New CALTETIXStationAddressAssoc
				Public CALTETIXAddress As New CALTETIXAddress
				Public CALTETIXStationAssoc As New StandardSetCALTETIXStationAssoc
				Public CALTETIXStation As New CALTETIXStation
				Public CALTETIXDevice As New CALTETIXDevice
			End Class
		End Class

		Public Class CALTETIXUserWithAddressAssoc : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' A CALTETIX user and its address association rows.
				''' </summary>
				Public User As New CALTETIXUser
				Public AddressAssoc As New CALTETIXUserAddressAssoc
			End Class

		End Class

		Partial Public Class StandardDirectorySingleRecord : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Pairs a standard directory entry with its number plan listing.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				Public StandardDirectory As New StandardDirectory
				Public Listing As New NumberPlanListing
			End Class

			Partial Private Class CustomListingDropdown
				Inherits DBField.DropdownManagerClass
				''' <summary>
				''' Marks this manager as supplying its own rows through CustomDropdown. It also
				''' turns DropDownIsPreloaded off, which CustomNumberPlanDropdown does not do.
				''' </summary>
				Public Sub New()
					m_hasCustomDropdown = True
					Me.DropDownIsPreloaded = False
				End Sub

				''' <summary>
				''' Lists the number plan listings of the plan chosen in the model state, each with
				''' a computed status and any button and set device using it. When no plan is
				''' chosen, it falls back to the single listing already shown in the dropdown's
				''' table.
				''' </summary>
				Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable

					' The plan GUID is read from the model state hashtable under the key
					' NumberPlanGUID, the enum member's name.
					Dim numberPlanGuid As Guid = GuidHelper.ObjectToGuid(dropArgs.ModelState?.HashTable.Item(View.StandardDirectorySingleRecord.Fields.NumberPlanGUID.ToString))
					' separateGUID stays Guid.Empty unless the fallback below finds a listing in
					' the dropdown's table.
					Dim separateGUID As Guid = Guid.Empty
					Dim dropdownTable As DataTable = dropArgs?.DataColumnForDropdown?.Table
					' Without a plan, the first row of the table that backs the dropdown column
					' supplies its NumberPlanListingGUID. That lets the query still return the
					' listing already selected, for example listing X when the plan GUID is empty.
					If numberPlanGuid = Guid.Empty Then
						If IsDataTableWithRows(dropdownTable) Then
							Dim dr As DataRow = dropdownTable.Rows(0)
							separateGUID = GuidHelper.ObjectToGuid(dr.Item(View.StandardDirectorySingleRecord.Fields.NumberPlanListingGUID.ToString))
						End If
					End If


					' sch supplies the table and column names used below for Listing, Main,
					' Directory, Button and SetDevice.
					Dim sch As New QuerySchema
					Dim daoMan As IDAOManager = DAOFactory.CreateGeneralDAOManager()

					'Creating select statement
					Dim bldMeta As ICommandBuilder = daoMan.CreateCommandBuilder
					bldMeta.AddSelectClause()
					Dim fieldList As New List(Of DAODataCommand.ISelectField)
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Listing.FnGUID(True)))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Listing.FnDirectoryNumber))
					' NumberType is selected through CreateViewFieldFromEnum with the
					' NumberPlanListing.NumberType enum and an empty table name, and keeps the
					' column's own name as its alias.
					fieldList.Add(DAODataCommand.SelectField.Create(CreateViewFieldFromEnum(String.Empty, sch.Listing.FnNumberType, GetType(DTO.Table.NumberPlanListing.NumberType)), sch.Listing.FnNumberType))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Listing.FnDateLastDeleted))
					' MonthsBeforeReuse comes from the plan row and sits beside each listing's
					' DateLastDeleted.
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Main.FnMonthsBeforeReuse))

					' Status is a computed column built by CreateStatusFieldSql and aliased
					' "Status".
					fieldList.Add(DAODataCommand.SelectField.Create(CreateStatusFieldSql(sch), p_nameAs:="Status"))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Button.FnButtonNumber))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Button.FnIsPrimary))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.SetDevice.FnSetDeviceIdentifier))

					bldMeta.AddFieldsForSelectClause(fieldList)
					bldMeta.AddFromClause()
					' The inner join drops any listing whose plan row is missing. The left joins
					' keep listings that have no directory, button or set device, leaving those
					' columns NULL, and those NULLs are what the Status expression tests.
					bldMeta.AddInnerJoin(sch.Listing.TableOrViewName, sch.Listing.FnNumberPlanGUID, sch.Main.TableOrViewName, sch.Main.FnGUID)
					' A listing linked to several directory entries or buttons comes back once per
					' match, so two buttons give two rows for that listing.
					bldMeta.AddLeftOuterJoin(sch.Listing.TableOrViewName, sch.Listing.FnGUID, sch.Directory.TableOrViewName, sch.Directory.FnNumberPlanListingGUID)
					bldMeta.AddLeftOuterJoin(sch.Directory.TableOrViewName, sch.Directory.FnGUID, sch.Button.TableOrViewName, sch.Button.FnStandardDirectoryGUID)
					bldMeta.AddLeftOuterJoin(sch.Button.TableOrViewName, sch.Button.FnStandardSetDeviceGUID, sch.SetDevice.TableOrViewName, sch.SetDevice.FnGUID)

					'Add Where Clause
					bldMeta.AddWhereClause()
					' Plan GUID equals the chosen plan, OR listing GUID equals the fallback
					' listing. When a plan is chosen, separateGUID is Guid.Empty, so the second
					' test only matches a listing whose GUID is empty. Both values are passed as
					' Guid-typed parameters.
					bldMeta.AddSQLExpression(sch.Listing.FnNumberPlanGUID, "=", numberPlanGuid, DbType.Guid)
					bldMeta.AddOrClause()
					bldMeta.AddSQLExpression(sch.Listing.FnGUID(True), "=", separateGUID, DbType.Guid)

					' The Using block disposes the command after the fill, even though Return
					' leaves from inside it.
					Using cmd As System.Data.Common.DbCommand = bldMeta.BuildDbCommand
						Return daoMan.FillManager.FillDataTable(cmd, sch.Listing.TableOrViewName)
					End Using

				End Function

				''' <summary>
				''' The WHEN branches are tested in order. A listing with no directory row is
				''' 'Available', one with a directory row but no button is 'Linked', and one with
				''' both is 'Assigned'.
				''' </summary>
				Private Function CreateStatusFieldSql(sch As QuerySchema) As String
					Dim sql As String = $"
        CASE WHEN {sch.Directory.FnGUID(True)} IS NULL THEN 'Available'
        WHEN {sch.Button.FnGUID(True)} IS NULL THEN 'Linked'
        ELSE 'Assigned' END "
					Return sql
				End Function
			End Class


			Partial Private Class CustomNumberPlanDropdown
				Inherits DBField.DropdownManagerClass
				Public Sub New()
					' Only the custom-dropdown flag is set, so DropDownIsPreloaded keeps the base
					' class's value.
					m_hasCustomDropdown = True
				End Sub

				''' <summary>
				''' Returns every number plan, with no WHERE clause: its GUID, its name, and
				''' comma-joined lists of its site names and switch names.
				''' </summary>
				Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
					Dim sch As New QuerySchema
					Dim daoMan As IDAOManager = DAOFactory.CreateGeneralDAOManager()

					'Creating select statement
					Dim bldMeta As ICommandBuilder = daoMan.CreateCommandBuilder
					bldMeta.AddSelectClause()
					Dim fieldList As New List(Of DAODataCommand.ISelectField)
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Main.FnGUID))
					fieldList.Add(DAODataCommand.SelectField.CreateMatching(sch.Main.FnNumberPlanName))

					' Builds a comma list of the plan's site names in one column. The correlated
					' subquery emits ",name" per site in name order, FOR XML PATH('') joins them
					' into one string, and SUBSTRING from position 2 drops the leading comma:
					' sites B and A give ",A,B", returned as "A,B". Output is capped at 10000
					' characters. A plan with no sites yields NULL rather than an empty string.
					' FOR XML without TYPE escapes XML characters, so a name containing "&" comes
					' back as "&amp;".
					Dim sitesMultipleButtons As String = $"
    SUBSTRING(
		(
			SELECT ',' + {sch.Site.FnSite(False)} AS [text()] 
			FROM {sch.AssocSite.TableOrViewName}
				INNER JOIN {sch.Site.TableOrViewName} ON {sch.AssocSite.FnSiteGUID} = {sch.Site.FnGUID(True)}
			WHERE {sch.AssocSite.FnNumberPlanGUID} = {sch.Main.FnGUID(True)}
			ORDER BY {sch.Site.FnSite(False)}
			FOR XML PATH ('')
		)
	, 2, 10000)"

					fieldList.Add(DAODataCommand.SelectField.Create(p_fieldExpression:=sitesMultipleButtons, p_nameAs:="Sites"))

					' Same technique as the Sites column, applied to the plan's switch
					' associations and ordered by switch name.
					Dim switchesMultipleButtons As String = $"
    SUBSTRING(
		(
			SELECT ',' + {sch.Switch.FnSwitchName(False)} AS [text()] 
			FROM {sch.AssocSwitch.TableOrViewName}
				INNER JOIN {sch.Switch.TableOrViewName} ON {sch.AssocSwitch.FnSwitchGUID} = {sch.Switch.FnGUID(True)}
			WHERE {sch.AssocSwitch.FnNumberPlanGUID} = {sch.Main.FnGUID(True)}
			ORDER BY {sch.Switch.FnSwitchName(False)}
			FOR XML PATH ('')
		)
	, 2, 10000)"

					fieldList.Add(DAODataCommand.SelectField.Create(p_fieldExpression:=switchesMultipleButtons, p_nameAs:="Switches"))

					bldMeta.AddFieldsForSelectClause(fieldList)
					bldMeta.AddFromClause()
					' The table name is appended straight after FROM with no joins. Sites and
					' switches come from correlated subqueries, so each plan appears in exactly
					' one row.
					bldMeta.Append(sch.Main.TableOrViewName)

					Using cmd As System.Data.Common.DbCommand = bldMeta.BuildDbCommand
						Return daoMan.FillManager.FillDataTable(cmd, sch.Main.TableOrViewName)
					End Using

				End Function
			End Class
		End Class

#End Region

#End Region

	End Class

	Partial Public Class View
		''' <summary>
		''' Lists the numbers off the standard directory--a view of potential numbers
		''' 
		''' </summary>
		Public Class StandardDirectoryList : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' A standard directory entry with its number plan listing and the plan main row.
			''' </summary>
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema

				Public StandardDirectory As New StandardDirectory
				Public Listing As New NumberPlanListing
				Public Main As New NumberPlanMain

			End Class

		End Class

	End Class

End Namespace


Namespace Schema

	Partial Public Class View

		''' <summary>
		''' Determines the number on the phone to which other numbers move when forwarded.
		''' </summary>
		Public Class StandardSetPrimaryNumber : Implements IClsDatabaseView, IClsDataDefinition
			''' <summary>
			''' This QuerySchema is Public, unlike most of the others, so code outside this view
			''' class can create it.
			''' </summary>
			Public Class QuerySchema
				Public SetDevice As New StandardSetDevice
				Public [Switch] As New Switch

				Public Button As New StandardButton
				Public Directory As New StandardDirectory
				Public Listing As New NumberPlanListing

				Public SetType As New SetType
				Public SetTemplate As New StandardSetTemplate
				Public Assignment As New Assignment

				''' <summary>
				''' Cross connect, jack, building and site relate the set to its physical location;
				''' the three network tables relate it to a device port.
				''' </summary>
				Public Cross As New CrossConnect
				Public Jack As New CrossJack
				Public Building As New Building
				Public Site As New Site

				Public CrossNetwork As New CrossNetworkDevicePort
				Public NetworkDevice As New NetworkDevice
				Public NetworkDevicePort As New NetworkDevicePort
			End Class
		End Class

		''' <summary>
		''' This view will list all related sets, regardless of if they are active or deleted.
		''' It will just pull the last record created in the standard set that is related to the directory button.
		''' </summary>
		''' <remarks></remarks>
		Public Class StandardDirectoryRelatedSetList : Implements IClsDatabaseView, IClsDataDefinition
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' The set device, its button, its set type and its switch.
				''' </summary>
				Public StandardSet As New StandardSetDevice
				Public Button As New StandardButton
				Public SetType As New SetType
				Public [Switch] As New [Switch]
			End Class
		End Class

		Public Class StandardDirectoryCiscoSetClassic : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				''' <summary>
				''' The Cisco directory, phone, button and phone model tables, reached through
				''' StandardDirectoryCiscoDirectoryAssoc, with the switch.
				''' </summary>
				Public [Switch] As New Switch
				Public Assoc As New StandardDirectoryCiscoDirectoryAssoc
				Public CiscoDirectory As New CiscoDirectory
				Public CiscoPhone As New CiscoPhone
				Public CiscoButton As New CiscoButton
				Public CiscoPhoneModel As New CiscoPhoneModel
			End Class
		End Class

		Public Class StandardDirectoryCiscoSetList : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				''' <summary>
				''' Combines the standard set device and button with the Cisco directory and phone
				''' through two associations, Assoc and ssAssoc.
				''' </summary>
				Public [SetDevice] As New StandardSetDevice
				Public Button As New StandardButton
				Public SetType As New SetType
				Public [Switch] As New [Switch]

				Public Assoc As New StandardDirectoryCiscoDirectoryAssoc
				Public ssAssoc As New StandardSetCiscoPhoneAssoc
				Public CiscoDirectory As New CiscoDirectory
				Public CiscoPhone As New CiscoPhone
				Public CiscoButton As New CiscoButton
			End Class
		End Class

		Public Class StandardDirectoryCALTETIXSetList : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				''' <summary>
				''' Standard set and button tables paired with the CALTETIX address, station and
				''' device tables and the station address association.
				''' </summary>
				Public [SetDevice] As New StandardSetDevice
				Public Button As New StandardButton
				Public SetType As New SetType
				Public [Switch] As New [Switch]

				Public Assoc As New StandardDirectoryCALTETIXAddressAssoc
				Public CALTETIXAddress As New CALTETIXAddress
				Public CALTETIXStation As New CALTETIXStation
				Public CALTETIXDevice As New CALTETIXDevice

				Public CALTETIXStationAddressAssoc As New CALTETIXStationAddressAssoc
			End Class
		End Class

		''' <summary>
		''' Designed to get a consolidated list of report information
		''' </summary>
		''' <remarks></remarks>
		Public Class StandardReportList : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class ViewSchema
				''' <summary>
				''' The report main row with its type and schedule.
				''' </summary>
				Public Main As New StandardReportMain
				Public Type As New StandardReportType
				Public Schedule As New StandardReportSchedule
			End Class

		End Class

		''' <summary>
		''' Designed to get a consolidated list of report information
		''' </summary>
		''' <remarks></remarks>
		Public Class SystemMetadataMenuReportConfiguration : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' Besides the two metadata tables, this schema holds a plain string field,
				''' MainChild, whose value is its own name.
				''' </summary>
				Public SystemMetadataMain As New SystemMetadataMain
				Public SystemMetadataAssociation As New SystemMetadataAssociation
				' active Menu Report configurations

				Public MainChild As String = "MainChild"

			End Class

		End Class

		''' <summary>
		''' Designed to get gain context around historical metadata file revisions
		''' </summary>
		''' <remarks></remarks>
		Public Class SystemMetadataFileHistory : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' A file history association and the metadata history rows it links to.
				''' </summary>
				Public schFileHistoryAssoc As New SystemMetadataFileHistoryAssoc
				Public schMetaHist As New SystemMetadataHistory
			End Class

		End Class

		''' <summary>
		''' The suppression is placed both on this view class and on its nested ViewSchema.
		''' </summary>
		<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
		Public Class OrderEquipmentServiceView : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class ViewSchema
				''' <summary>
				''' A work order, the billed assignment order association, and the equipment service
				''' item, main and assigned item tables.
				''' </summary>
				Public WorkOrder As New WorkOrderMain
				Public BilledAssignmentOrderAssoc As New BilledAssignmentOrderAssoc
				Public BilledAssignmentItem As New EquipmentServiceAssignedItem
				Public BillableCost As New EquipmentServiceMain
				Public BillableItem As New EquipmentServiceItem
			End Class

		End Class

		<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
		Public Class SchemaPortalConfigurationPackageRelatedServices : Implements IClsDatabaseView, IClsDataDefinition

			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' Configuration package items and packages, with equipment service cost, type and
				''' vendor.
				''' </summary>
				Public ConfigurationPackageItems As New ConfigurationPackageItems
				Public ConfigurationPackage As New ConfigurationPackage

				Public BillableCost As New EquipmentServiceMain
				Public BillableCostType As New EquipmentServiceType
				Public Vendor As New Vendor

			End Class

		End Class
		''' <summary>
		''' Designed to get the detail related to a given transfer and BPI options.
		''' </summary>
		''' <remarks></remarks>
		Public Class PortalDynamicCallDetail : Implements IClsDatabaseView, IClsDataDefinition
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' The imported transfer, the run and the imported charges.
				''' </summary>
				Public Transfer As New BillingPeriodImportedTransfer
				Public Run As New BillingPeriodRun
				Public Charges As New BillingPeriodImportedCharges
			End Class
		End Class

		''' <summary>
		''' Designed to get the detail related to a given transfer and BPI options.
		''' </summary>
		''' <remarks></remarks>
		Public Class PortalDynamicChargeDetail : Implements IClsDatabaseView, IClsDataDefinition
			<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
			Private Class QuerySchema
				''' <summary>
				''' The same three tables as PortalDynamicCallDetail, declared in a different order.
				''' </summary>
				Public Transfer As New BillingPeriodImportedTransfer
				Public Charges As New BillingPeriodImportedCharges
				Public Run As New BillingPeriodRun
			End Class
		End Class

		''' <summary>
		''' Designed to get the detail related to a given transfer and BPI options.
		''' </summary>
		''' <remarks></remarks>
		<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
		Public Class SchemaPortalDynamicDetail : Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

			''' <summary>
			''' Two of these fields are view definitions declared in this file,
			''' PortalDynamicCallDetail and PortalDynamicChargeDetail, rather than tables, and the
			''' outer class also implements IClsDependentViews.
			''' </summary>
			Private Class QuerySchema
				Public Transfer As New BillingPeriodImportedTransfer
				Public Charges As New BillingPeriodImportedCharges
				Public CallDetail As New View.PortalDynamicCallDetail
				Public Detail As New View.PortalDynamicChargeDetail
				Public Run As New BillingPeriodRun
			End Class
		End Class


		''' <summary>
		''' This is a concept in building the ownership query. It will also result
		''' in the CC-BA link related to this item.
		''' </summary>
		<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812", Justification:="This class is used for .NET Reflection in DatabaseViews")>
		Public Class BillingPeriodChargeExpectedOwnership : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' These fields use the SchemaName types nested in the DTO.Table classes, not the table
			''' classes used by the other schemas.
			''' </summary>
			Private Class QuerySchema
				Public Charge As New DTO.Table.BillingPeriodImportedCharges.SchemaName
				Public Run As New DTO.Table.BillingPeriodRun.SchemaName
				Public Period As New DTO.Table.BillingPeriod.SchemaName
				Public BillingCustomerCode As New DTO.Table.BillingCustomerCode.SchemaName
				Public CustomerCodeAccountAssoc As New DTO.Table.CustomerCodeAccountAssoc.SchemaName
				Public BillingAccount As New DTO.Table.BillingAccount.SchemaName
				Public CustomerCodeBilledAssignmentAssoc As New DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName
				Public BilledAssignment As New DTO.Table.BilledAssignment.SchemaName
				Public OrgData As New DTO.Table.OrgData.SchemaName

				''' <summary>
				''' A string field whose value is its own name, held alongside the table schema
				''' names.
				''' </summary>
				Public OwnershipQuery As String = "OwnershipQuery"

			End Class
		End Class

		Public Class PortalInventoryCellPhone : Implements IClsDatabaseView, IClsDataDefinition
			Private Class QuerySchema
				''' <summary>
				''' A cell phone with its billed assignment, the customer code association, the
				''' billed assignment accounts and the customer code.
				''' </summary>
				Public CellPhone As New CellPhoneMain
				Public BilledAssignment As New BilledAssignment
				Public Assoc As New CustomerCodeBilledAssignmentAssoc
				Public BilledAssignmentAccounts As New BilledAssignmentAccounts
				Public CustomerCode As New BillingCustomerCode
			End Class
		End Class
	End Class

End Namespace
