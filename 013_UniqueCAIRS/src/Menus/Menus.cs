/*
 * Builds the navigation menu tree out of MenuBase subclasses. Each constructor passes the base a
 * spaced key and a display caption, then sets the menu's primary table schema, description,
 * control kind and the ParentKey of the menu above it. Parent menus build their subtree by
 * creating their child menus in AddChildListItems, and leaf menus register their list views in
 * AddViewListItems. Every view registration passes its caption to DoSecurityLimits and
 * DoSearchGroup. A few menus override DoSearchGroup to add one fixed filter item to the group for
 * a matching caption, and send every other caption to the base version.
 */
using System;
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu for aggregated billing views whose summary view is narrowed to unofficial accounts by
	/// the DoSearchGroup override below.
	/// </summary>
	public class BillingHistoryUnofficial:MenuBase{
		/// <summary>
		/// Unlike most menus here, this one exposes SharedKey rather than SharedMetaKey, so code
		/// that reads SharedMetaKey from each menu class will not find a constant on this class.
		/// </summary>
		public const string SharedKey="BillingHistoryUnofficial";
		public const string SharedDbKey="Billing History-Unofficial";
		/// <summary>
		/// The first base argument is the same text as SharedDbKey; the second, which has spaces
		/// around the dash, is the caption.
		/// </summary>
		public BillingHistoryUnofficial():base("Billing History-Unofficial","Billing History - Unofficial"){
			this.PrimaryTableSchemaKey="BilledHistory";
			this.Description="View aggregated billing information.";
			this.ControlKey="Standard";
			// UnofficialAccounting is not one of the menus in this document, so this menu's parent
			// link is made by that key alone.
			this.ParentKey="UnofficialAccounting";
		}

		/// <summary>
		/// Each call passes the same caption string three times: as the item's name, and as the key
		/// for DoSecurityLimits and DoSearchGroup, so the override below only applies if its case
		/// label matches the caption exactly.
		/// </summary>
		public override void AddViewListItems(){
			AddViewListItem("Billed History","BilledHistory.List","Actions.BilledHistory.LIST","BilledHistory", this.DoSecurityLimits("Billed History"),this.DoSearchGroup("Billed History"));
			AddViewListItem("Portal Balance Combined Detail","BillExecution.List.ListDetails","BillExecution.LIST","PortalBalanceCombinedDetail", this.DoSecurityLimits("Portal Balance Combined Detail"),this.DoSearchGroup("Portal Balance Combined Detail"));
			// This is the only view on this menu that gets the extra Account_Type filter. The
			// other two views fall to the base DoSearchGroup.
			AddViewListItem("Portal Bill Combined Summary","BillExecution.List.Summary","BillExecution.LIST.Summary","PortalBillCombinedSummary", this.DoSecurityLimits("Portal Bill Combined Summary"),this.DoSearchGroup("Portal Bill Combined Summary"));
		}
		/// <summary>
		/// Receives the caption string passed in AddViewListItems; an unmatched or renamed caption
		/// quietly gets the base group with no extra filter.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key){
			switch(key){
				case "Portal Bill Combined Summary":
					// The group's items are joined with " AND ", so the fixed filter added below
					// narrows whatever the nested groups already select instead of widening it.
					Unique.Meta.MetaSearch.Group group=new Unique.Meta.MetaSearch.Group(" AND ");
					// The nested groups from AddGroupsToSearchGroup are set first for the same
					// key, and the fixed item is then added alongside them.
					group.Groups=AddGroupsToSearchGroup(key);
					// Filters Account_Type equal to 0, typed as Byte, and shows the caption
					// Unofficial in place of the raw number. Value stays a string even though
					// DataType is Byte. IsNull=false keeps this an ordinary equality test.
					group.AddItem(new Unique.Meta.MetaSearch.Item(){ Table="",Field="Account_Type",Caption="",SearchType="=",IsNull=false,Value="0",DisplayValue="Unofficial",DataType="Byte",CompareTable="",CompareField=""});
					return group;
				default:
					return base.DoSearchGroup(key);
			}
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Submenu that groups billing report and settings menus under SystemAdmin. It has no table of
	/// its own, so PrimaryTableSchemaKey is empty.
	/// </summary>
	public class BillingSettings:MenuBase{
		public const string SharedMetaKey="BillingSettings";
		public const string SharedDbKey="Billing Settings";
		public BillingSettings():base("Billing Settings","Billing Settings"){
			this.PrimaryTableSchemaKey="";
			this.Description="Manage billing reports and settings.";
			this.ControlKey="SubMenu";
			this.ParentKey="SystemAdmin";
		}

		/// <summary>
		/// Children are added in this order, which is the order they are registered with this
		/// submenu.
		/// </summary>
		public override void AddChildListItems(){
			AddChildListItem(new CustomDynamicBillingReportSetup());
			AddChildListItem(new BillingGeneralSettings());
			AddChildListItem(new CurrencyExchangeRate());
			AddChildListItem(new FundedProgramImportTemplate());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Facilities menu with eight building and terminal list views, all on the Building schema.
	/// </summary>
	public class Buildings:MenuBase{
		public const string SharedMetaKey="Buildings";
		public const string SharedDbKey="Buildings";
		public Buildings():base("Buildings","Buildings"){
			this.PrimaryTableSchemaKey="Building";
			this.Description="Manage buildings, terminals, frames, and manage connections in terminals";
			this.ControlKey="Views";
			this.ParentKey="Facilities";
		}

		public override void AddViewListItems(){
			// The first view uses a DisplayBasicMenuView identifier rather than a
			// Building.List-style one, the same pattern as the first view of Circuits, CellPhone
			// and CallPickupGroups.
			AddViewListItem("Building","DisplayBasicMenuView.Building","Building.LIST","Building", this.DoSecurityLimits("Building"),this.DoSearchGroup("Building"));
			AddViewListItem("Building Display List","Auto.Buildings.BuildingDisplayList.List","Building.LIST.Summary","BuildingDisplayList", this.DoSecurityLimits("Building Display List"),this.DoSearchGroup("Building Display List"));
			AddViewListItem("Building Terminal Frame List","Building.List.ByTerminalAndFrame","Building.LIST.ByTerminalAndFrame","BuildingTerminalFrameList", this.DoSecurityLimits("Building Terminal Frame List"),this.DoSearchGroup("Building Terminal Frame List"));
			AddViewListItem("Building Emergency Response Location List","BuildingEmergencyResponseLocationList.List","BuildingEmergencyResponseLocation.LIST.All","BuildingEmergencyResponseLocationList", this.DoSecurityLimits("Building Emergency Response Location List"),this.DoSearchGroup("Building Emergency Response Location List"));
			AddViewListItem("Building Terminal Connection Path Range","Building.List.ByConnectionPathRange","Building.LIST.ByConnectionPathRange","BuildingTerminalConnectionPathRange", this.DoSecurityLimits("Building Terminal Connection Path Range"),this.DoSearchGroup("Building Terminal Connection Path Range"));
			AddViewListItem("Building Cable Service","Building.List.ByConnectionService","Building.LIST.ByServiceAllBuildings","BuildingCableService", this.DoSecurityLimits("Building Cable Service"),this.DoSearchGroup("Building Cable Service"));
			AddViewListItem("Building Type","BuildingType.List","BuildingType.LIST","BuildingType", this.DoSecurityLimits("Building Type"),this.DoSearchGroup("Building Type"));
			AddViewListItem("Terminal Type","TerminalType.List","TerminalType.LIST","TerminalType", this.DoSecurityLimits("Terminal Type"),this.DoSearchGroup("Terminal Type"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu for the status and history of account reassignment requests. Its visibility is tied to
	/// a system setting.
	/// </summary>
	public class BulkAccountsChange:MenuBase{
		/// <summary>
		/// SharedKey here holds the spaced form that is also passed to the base, while
		/// BillingHistoryUnofficial.SharedKey holds the compact form. The two constants with the
		/// same name do not follow one convention.
		/// </summary>
		public const string SharedKey="Bulk Accounts Change";
		public BulkAccountsChange():base("Bulk Accounts Change","Bulk Account Change Requests"){
			this.PrimaryTableSchemaKey="BilledAssignmentAccountsReassignRequest";
			this.Description="View status and history for reassign accounts requests.";
			this.ControlKey="Views";
			this.ParentKey="AccountingTools";
			// Maps the setting name "Use Enhanced Customer Codes" to a list of values with only
			// "False". It is the only menu in this document that sets SystemSettingsVisibility.
			// Because the value list is a List, more accepted values for the same setting can be
			// added to it.
			this.SystemSettingsVisibility=new System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>>(){{"Use Enhanced Customer Codes", new System.Collections.Generic.List<string>(){"False"} }};
		}

		public override void AddViewListItems(){
			AddViewListItem("Billed Assignment Accounts Reassign Request","ReassignAccountsRequest.List","ReassignAccountsRequest.LIST","BilledAssignmentAccountsReassignRequest", this.DoSecurityLimits("Billed Assignment Accounts Reassign Request"),this.DoSearchGroup("Billed Assignment Accounts Reassign Request"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Data sync menu with a single list view of bulk change projects.
	/// </summary>
	public class BulkChange:MenuBase{
		public const string SharedMetaKey="BulkChange";
		public const string SharedDbKey="Bulk Change";
		public BulkChange():base("Bulk Change","Bulk Change"){
			this.PrimaryTableSchemaKey="BulkChangeProject";
			this.Description="Perform bulk changes to cairs.net from external data source.";
			this.ControlKey="Views";
			this.ParentKey="DataSyncCenter";
		}

		public override void AddViewListItems(){
			AddViewListItem("Bulk Change Project","BulkChangeProject.List","BulkChangeProject.LIST","BulkChangeProject", this.DoSecurityLimits("Bulk Change Project"),this.DoSearchGroup("Bulk Change Project"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Root of the tree shown here. It is the only menu in this document that sets no ParentKey,
	/// and its caption is "Home" while its key is "cairs".
	/// </summary>
	public class cairs:MenuBase{
		public const string SharedMetaKey="cairs";
		public const string SharedDbKey="cairs";
		public cairs():base("cairs","Home"){
			this.PrimaryTableSchemaKey="";
			this.Description="";
			// Description stays empty because the root menu is a container and has no text of its
			// own.
			this.ControlKey="SubMenu";
		}

		/// <summary>
		/// These nine children make up the top level of the menu. Several of them, such as
		/// Accounting and SystemAdmin, appear as ParentKey values of menus further down.
		/// </summary>
		public override void AddChildListItems(){
			AddChildListItem(new ConfiguredItem());
			AddChildListItem(new OrdersTroubles());
			AddChildListItem(new Subscribers());
			AddChildListItem(new Inventory());
			AddChildListItem(new Accounting());
			AddChildListItem(new Facilities());
			AddChildListItem(new SwitchMain());
			AddChildListItem(new OrganizationMain());
			AddChildListItem(new SystemAdmin());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu captioned "Imported Charges" under the vendor invoice section. It lists imported charge
	/// detail split into unbilled, billed and all.
	/// </summary>
	public class CallCharges:MenuBase{
		public const string SharedMetaKey="CallCharges";
		public const string SharedDbKey="Call Charges";
		/// <summary>
		/// The key "Call Charges" differs from the caption "Imported Charges", so searches by
		/// caption and by key give different strings.
		/// </summary>
		public CallCharges():base("Call Charges","Imported Charges"){
			this.PrimaryTableSchemaKey="VendorInvoice";
			this.Description="View Imported Charges by invoice number.";
			this.ControlKey="Standard";
			this.ParentKey="VendorInvoicesandMedia";
		}

		public override void AddViewListItems(){
			// The unbilled, billed and all views share the VendorInvoice prefix in their list
			// identifiers and differ only in the suffix after LIST.
			AddViewListItem("Vendor Invoice","VendorInvoice.List","Actions.VendorInvoice.LIST","VendorInvoice", this.DoSecurityLimits("Vendor Invoice"),this.DoSearchGroup("Vendor Invoice"));
			AddViewListItem("Vendor Invoice Call Charge Detail Unbilled","VendorInvoiceCallChargeDetailUnbilled.List","VendorInvoice.LIST.ImportedCallChargeDetailUnbilled","VendorInvoiceCallChargeDetailUnbilled", this.DoSecurityLimits("Vendor Invoice Call Charge Detail Unbilled"),this.DoSearchGroup("Vendor Invoice Call Charge Detail Unbilled"));
			AddViewListItem("Vendor Invoice Call Charge Detail Billed","VendorInvoiceCallChargeDetailBilled.List","VendorInvoice.LIST.ImportedCallChargeDetailBilled","VendorInvoiceCallChargeDetailBilled", this.DoSecurityLimits("Vendor Invoice Call Charge Detail Billed"),this.DoSearchGroup("Vendor Invoice Call Charge Detail Billed"));
			// The fourth argument, VendorInvoiceImportedChargeDetailAll, does not follow the view
			// identifier VendorInvoiceCallChargeDetailAll.List as the other rows do. Each argument
			// is kept as written.
			AddViewListItem("Vendor Invoice Imported Charge Detail All","VendorInvoiceCallChargeDetailAll.List","VendorInvoice.LIST.ListImportedCallChargeDetailAll","VendorInvoiceImportedChargeDetailAll", this.DoSecurityLimits("Vendor Invoice Imported Charge Detail All"),this.DoSearchGroup("Vendor Invoice Imported Charge Detail All"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Call detail menu with the same VendorInvoice schema and the same first "Vendor Invoice" view
	/// as CallCharges. The other three views cover call detail instead of imported charges.
	/// </summary>
	public class CallDetail:MenuBase{
		public const string SharedMetaKey="CallDetail";
		public const string SharedDbKey="Call Detail";
		public CallDetail():base("Call Detail","Call Detail"){
			this.PrimaryTableSchemaKey="VendorInvoice";
			this.Description="View Call Details";
			this.ControlKey="Standard";
			this.ParentKey="VendorInvoicesandMedia";
		}

		public override void AddViewListItems(){
			AddViewListItem("Vendor Invoice","VendorInvoice.List","Actions.VendorInvoice.LIST","VendorInvoice", this.DoSecurityLimits("Vendor Invoice"),this.DoSearchGroup("Vendor Invoice"));
			AddViewListItem("Vendor Import Call Detail Unbilled","VendorImportCallDetailUnbilled.List","VendorInvoice.LIST.CallDetailUnbilled","VendorImportCallDetailUnbilled", this.DoSecurityLimits("Vendor Import Call Detail Unbilled"),this.DoSearchGroup("Vendor Import Call Detail Unbilled"));
			AddViewListItem("Vendor Import Call Detail Billed","VendorImportCallDetailBilled.List","VendorInvoice.LIST.CallDetailBilled","VendorImportCallDetailBilled", this.DoSecurityLimits("Vendor Import Call Detail Billed"),this.DoSearchGroup("Vendor Import Call Detail Billed"));
			AddViewListItem("Vendor Import Call Detail All","VendorImportCallDetailAll.List","VendorInvoice.LIST.CallDetailAll","VendorImportCallDetailAll", this.DoSecurityLimits("Vendor Import Call Detail All"),this.DoSearchGroup("Vendor Import Call Detail All"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Set management menu for call pickup groups and their members. Its Description is empty.
	/// </summary>
	public class CallPickupGroups:MenuBase{
		public const string SharedMetaKey="CallPickupGroups";
		public const string SharedDbKey="Call Pickup Groups";
		public CallPickupGroups():base("Call Pickup Groups","Call Pickup Groups"){
			this.PrimaryTableSchemaKey="CallPickUpGroup";
			this.Description="";
			this.ControlKey="Standard";
			this.ParentKey="SetManagement";
		}

		public override void AddViewListItems(){
			AddViewListItem("Call Pick Up Group","DisplayBasicMenuView.CallPickUpGroup","CallPickUpGroup.LIST","CallPickUpGroup", this.DoSecurityLimits("Call Pick Up Group"),this.DoSearchGroup("Call Pick Up Group"));
			// The member detail view uses the list identifier CallPickUpGroup.LIST.MemberDetail,
			// with the capital U of the schema key, while its caption spells Pickup.
			AddViewListItem("Call Pickup Group Member Detail","CallPickupGroupMemberDetail.List","CallPickUpGroup.LIST.MemberDetail","CallPickupGroupMemberDetail", this.DoSecurityLimits("Call Pickup Group Member Detail"),this.DoSearchGroup("Call Pickup Group Member Detail"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Call record settings menu for UCE call pricing groups.
	/// </summary>
	public class CallPricingGroup:MenuBase{
		public const string SharedMetaKey="CallPricingGroup";
		public const string SharedDbKey="Call Pricing Group";
		public CallPricingGroup():base("Call Pricing Group","Call Pricing Group"){
			this.PrimaryTableSchemaKey="UCE_CallPricingGroup";
			this.Description="View and edit Call Pricing Groups dealing with call records.";
			this.ControlKey="Views";
			// ParentKey is the same text as CallRecordSettigns.SharedMetaKey, and that class
			// creates this menu in its AddChildListItems, so both sides of the link use the
			// spelling "Settigns".
			this.ParentKey="CallRecordSettigns";
		}

		public override void AddViewListItems(){
			AddViewListItem("UCE Call Pricing Group","UCE_CallPricingGroup.List","UCE_CallPricingGroup.LIST","UCE_CallPricingGroup", this.DoSecurityLimits("UCE Call Pricing Group"),this.DoSearchGroup("UCE Call Pricing Group"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Shows the shared SystemSettings list limited to the "Call Records" category by the
	/// DoSearchGroup override.
	/// </summary>
	public class CallRecordGeneralSettings:MenuBase{
		public const string SharedMetaKey="CallRecordGeneralSettings";
		public const string SharedDbKey="Call Record General Settings";
		public CallRecordGeneralSettings():base("Call Record General Settings","Call Record General Settings"){
			// The schema is the general SystemSettings table, so without the category filter below
			// this view would show settings from every category.
			this.PrimaryTableSchemaKey="SystemSettings";
			this.Description="Manage call record general settings.";
			this.ControlKey="Views";
			this.ParentKey="CallRecordSettigns";
		}

		public override void AddViewListItems(){
			AddViewListItem("System Settings","SystemSettings.List","SystemSettings.LIST","SystemSettings", this.DoSecurityLimits("System Settings"),this.DoSearchGroup("System Settings"));
		}
		/// <summary>
		/// Only the caption "System Settings" gets the category filter. Any other caption goes to
		/// the base group.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key){
			switch(key){
				case "System Settings":
					Unique.Meta.MetaSearch.Group group=new Unique.Meta.MetaSearch.Group(" AND ");
					group.Groups=AddGroupsToSearchGroup(key);
					// Adds Category = "Call Records" as a String equality item. DisplayValue stays
					// empty because the value is readable as it is.
					group.AddItem(new Unique.Meta.MetaSearch.Item(){ Table="",Field="Category",Caption="",SearchType="=",IsNull=false,Value="Call Records",DisplayValue="",DataType="String",CompareTable="",CompareField=""});
					return group;
				default:
					return base.DoSearchGroup(key);
			}
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Submenu that holds the call record configuration menus. Its key spells "Settigns" while its
	/// caption reads "Call Record Settings".
	/// </summary>
	public class CallRecordSettigns:MenuBase{
		public const string SharedMetaKey="CallRecordSettigns";
		public const string SharedDbKey="Call Record Settigns";
		public CallRecordSettigns():base("Call Record Settigns","Call Record Settings"){
			this.PrimaryTableSchemaKey="";
			this.Description="Configuration for call records, including call types and rate table management.";
			this.ControlKey="SubMenu";
			this.ParentKey="SystemAdmin";
		}

		/// <summary>
		/// Ten children in display order. The two QTel 5000 menus come last and register no view
		/// items of their own.
		/// </summary>
		public override void AddChildListItems(){
			AddChildListItem(new CallPricingGroup());
			AddChildListItem(new CallTypes());
			AddChildListItem(new DialCodesGroup());
			AddChildListItem(new RateGroup());
			AddChildListItem(new ZoneGroup());
			AddChildListItem(new RateType());
			AddChildListItem(new DigitstoAdd());
			AddChildListItem(new CallRecordGeneralSettings());
			AddChildListItem(new QTel5000RateData());
			AddChildListItem(new QTel5000CallDataRateMapping());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu for imported QTel 5000 rate data. It sets only constructor fields and overrides neither
	/// AddViewListItems nor AddChildListItems.
	/// </summary>
	public class QTel5000RateData:MenuBase{
		public const string SharedMetaKey="QTel5000RateData";
		public const string SharedDbKey="QTel5000RateData";
		/// <summary>
		/// SharedMetaKey, SharedDbKey and the base key are all the compact form "QTel5000RateData",
		/// and only the caption has spaces.
		/// </summary>
		public QTel5000RateData():base("QTel5000RateData","QTel 5000 Imported Rate Data"){
			this.PrimaryTableSchemaKey="QTel5000Main";
			this.Description="Generate reports to view QTel 5000 rate data that was imported from raw data files provided by a 3rd party vendor.";
			this.ControlKey="Views";
			this.ParentKey="CallRecordSettigns";
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Rate mapping menu that, like QTel5000RateData, defines no views or children here. Its schema
	/// key QTelCallDataRateMapping drops the 5000 used in the class name.
	/// </summary>
	public class QTel5000CallDataRateMapping:MenuBase{
		public const string SharedMetaKey="QTel5000CallDataRateMapping";
		public const string SharedDbKey="QTel5000CallDataRateMapping";
		public QTel5000CallDataRateMapping():base("QTel5000CallDataRateMapping","QTel 5000 Call Data Rate Mapping"){
			this.PrimaryTableSchemaKey="QTelCallDataRateMapping";
			this.Description="Maps QTel 5000 rate classification codes with call type and trunk to determine which rates will be used when rating calls using imported QTel 5000 rates.";
			this.ControlKey="Views";
			this.ParentKey="CallRecordSettigns";
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Accounting menu captioned "Calls" whose key contains an ampersand. It groups the active,
	/// reprice, archived and rejected call menus.
	/// </summary>
	public class CallsMediaImports:MenuBase{
		public const string SharedMetaKey="CallsMediaImports";
		public const string SharedDbKey="Calls & Media Imports";
		public CallsMediaImports():base("Calls & Media Imports","Calls"){
			this.PrimaryTableSchemaKey="";
			this.Description="Manage information relating to Call Records.";
			// The control kind is "Standard" even though this menu fills its children through
			// AddChildListItems, so ControlKey alone does not show whether a menu has children.
			this.ControlKey="Standard";
			this.ParentKey="Accounting";
		}

		public override void AddChildListItems(){
			AddChildListItem(new ActiveCalls());
			AddChildListItem(new RepriceCallsRequests());
			AddChildListItem(new ArchivedCalls());
			AddChildListItem(new RejectedCalls());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu with a single list view of UCE call types under call record settings.
	/// </summary>
	public class CallTypes:MenuBase{
		public const string SharedMetaKey="CallTypes";
		public const string SharedDbKey="Call Types";
		public CallTypes():base("Call Types","Call Types"){
			this.PrimaryTableSchemaKey="UCE_CallTypes";
			this.Description="Manage call types.";
			this.ControlKey="Views";
			this.ParentKey="CallRecordSettigns";
		}

		public override void AddViewListItems(){
			AddViewListItem("UCE Call Types","UCE_CallTypes.List","UCE_CallTypes.LIST","UCE_CallTypes", this.DoSecurityLimits("UCE Call Types"),this.DoSearchGroup("UCE Call Types"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Cell phone menu under ConfiguredItem with main, customer code, detailed and type views.
	/// </summary>
	public class CellPhone:MenuBase{
		public const string SharedMetaKey="CellPhone";
		public const string SharedDbKey="Cell Phone";
		public CellPhone():base("Cell Phone","Cell Phone"){
			this.PrimaryTableSchemaKey="CellPhoneMain";
			this.Description="Manage information relating to cell phones.";
			this.ControlKey="Views";
			this.ParentKey="ConfiguredItem";
		}

		public override void AddViewListItems(){
			AddViewListItem("Cell Phone Main","DisplayBasicMenuView.CellPhoneMain","CellPhone.LIST","CellPhoneMain", this.DoSecurityLimits("Cell Phone Main"),this.DoSearchGroup("Cell Phone Main"));
			AddViewListItem("Cell Phone Customer Code","CellPhone.List.CellPhoneCustomerCodes","CellPhone.LIST.CellPhoneCustomerCodes","CellPhoneCustomerCode", this.DoSecurityLimits("Cell Phone Customer Code"),this.DoSearchGroup("Cell Phone Customer Code"));
			// The list identifier's suffix CELLPHONEDETAILS is in upper case, unlike the
			// mixed-case suffixes of the other views.
			AddViewListItem("Cell Phone Menu Detailed View","CellPhoneMenuDetailedView.List","CellPhone.LIST.CELLPHONEDETAILS","CellPhoneMenuDetailedView", this.DoSecurityLimits("Cell Phone Menu Detailed View"),this.DoSearchGroup("Cell Phone Menu Detailed View"));
			AddViewListItem("Cell Phone Type","CellPhoneType.List","CellPhoneType.LIST","CellPhoneType", this.DoSecurityLimits("Cell Phone Type"),this.DoSearchGroup("Cell Phone Type"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// One of the configuration package menus. It has no schema key and lists packages limited to
	/// Package_Type 3 by the override below.
	/// </summary>
	public class CellPhonePackage:MenuBase{
		public const string SharedMetaKey="CellPhonePackage";
		public const string SharedDbKey="Cell Phone Package";
		public CellPhonePackage():base("Cell Phone Package","Cell Phone Package"){
			this.PrimaryTableSchemaKey="";
			this.Description="Manage packages of equipment, services, and other information specific to Cell Phone records for use when creating work order in the subscriber portal.";
			this.ControlKey="Views";
			this.ParentKey="ConfigurationPackages";
		}

		public override void AddViewListItems(){
			// The list identifier ConfigurationPackage.LIST.Summary is the same one CircuitPackage
			// uses. Only the view identifier and the Package_Type filter tell the two menus apart.
			AddViewListItem("Configuration Package List","Auto.CellPhonePackage.ConfigurationPackageList.List","ConfigurationPackage.LIST.Summary","ConfigurationPackageList", this.DoSecurityLimits("Configuration Package List"),this.DoSearchGroup("Configuration Package List"));
			AddViewListItem("Configuration Package Category","ConfigurationPackageCategory.List","ConfigurationPackageCategory.LIST","ConfigurationPackageCategory", this.DoSecurityLimits("Configuration Package Category"),this.DoSearchGroup("Configuration Package Category"));
		}
		/// <summary>
		/// The category view is not matched here and goes to the base group, so it stays unfiltered
		/// by package type.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key){
			switch(key){
				case "Configuration Package List":
					Unique.Meta.MetaSearch.Group group=new Unique.Meta.MetaSearch.Group(" AND ");
					group.Groups=AddGroupsToSearchGroup(key);
					// Package_Type = "3" as a Byte. CircuitPackage uses "1" in the same position,
					// so changing either value moves packages between these menus' lists.
					group.AddItem(new Unique.Meta.MetaSearch.Item(){ Table="",Field="Package_Type",Caption="",SearchType="=",IsNull=false,Value="3",DisplayValue="",DataType="Byte",CompareTable="",CompareField=""});
					return group;
				default:
					return base.DoSearchGroup(key);
			}
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Bill certification menu with one list view of certified bills and no schema key.
	/// </summary>
	public class CertifiedBillsFlatList:MenuBase{
		public const string SharedMetaKey="CertifiedBillsFlatList";
		public const string SharedDbKey="Certified Bills Flat List";
		public CertifiedBillsFlatList():base("Certified Bills Flat List","Certified Bills Flat List"){
			this.PrimaryTableSchemaKey="";
			this.Description="View Certified Bills.";
			this.ControlKey="Standard";
			this.ParentKey="BillCertification";
			// EnabledInCairs7 is set to false here and on ConfigurationPackages. The other menus
			// in this document leave it at the value MenuBase gives it.
			this.EnabledInCairs7=false;
		}

		public override void AddViewListItems(){
			AddViewListItem("Billing Certified Bills List","BillingCertifiedBills.List","BillingCertifiedBills.LIST","BillingCertifiedBillsList", this.DoSecurityLimits("Billing Certified Bills List"),this.DoSearchGroup("Billing Certified Bills List"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Circuit configuration package menu. It works like CellPhonePackage and differs only in its
	/// view identifier and Package_Type value.
	/// </summary>
	public class CircuitPackage:MenuBase{
		public const string SharedMetaKey="CircuitPackage";
		public const string SharedDbKey="Circuit Package";
		public CircuitPackage():base("Circuit Package","Circuit Package"){
			this.PrimaryTableSchemaKey="";
			this.Description="Manage packages of equipment, services, and other information specific to Circuit records for use when creating work order in the subscriber portal.";
			this.ControlKey="Views";
			this.ParentKey="ConfigurationPackages";
		}

		public override void AddViewListItems(){
			// View identifier Auto.CircuitPackage.ConfigurationPackageList.List pairs with the
			// shared summary list identifier, and the type filter below narrows the results.
			AddViewListItem("Configuration Package List","Auto.CircuitPackage.ConfigurationPackageList.List","ConfigurationPackage.LIST.Summary","ConfigurationPackageList", this.DoSecurityLimits("Configuration Package List"),this.DoSearchGroup("Configuration Package List"));
			AddViewListItem("Configuration Package Category","ConfigurationPackageCategory.List","ConfigurationPackageCategory.LIST","ConfigurationPackageCategory", this.DoSecurityLimits("Configuration Package Category"),this.DoSearchGroup("Configuration Package Category"));
		}
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key){
			switch(key){
				case "Configuration Package List":
					Unique.Meta.MetaSearch.Group group=new Unique.Meta.MetaSearch.Group(" AND ");
					group.Groups=AddGroupsToSearchGroup(key);
					// Package_Type = "1" as a Byte and a string value. The override matches only
					// the "Configuration Package List" caption.
					group.AddItem(new Unique.Meta.MetaSearch.Item(){ Table="",Field="Package_Type",Caption="",SearchType="=",IsNull=false,Value="1",DisplayValue="",DataType="Byte",CompareTable="",CompareField=""});
					return group;
				default:
					return base.DoSearchGroup(key);
			}
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Circuits menu under ConfiguredItem with nine views on the Circuit schema, from the basic
	/// list to name templates and note categories.
	/// </summary>
	public class Circuits:MenuBase{
		public const string SharedMetaKey="Circuits";
		public const string SharedDbKey="Circuits";
		public Circuits():base("Circuits","Circuits"){
			this.PrimaryTableSchemaKey="Circuit";
			this.Description="Manage information relating to circuits and their segments.  A circuit is any communication service that does not produce a dial tone.";
			this.ControlKey="Views";
			this.ParentKey="ConfiguredItem";
		}

		public override void AddViewListItems(){
			AddViewListItem("Circuit","DisplayBasicMenuView.Circuit","Circuit.LIST","Circuit", this.DoSecurityLimits("Circuit"),this.DoSearchGroup("Circuit"));
			AddViewListItem("Circuit Alternate Name List","CircuitAlternateName.List","CircuitAlternateName.LIST","CircuitAlternateNameList", this.DoSecurityLimits("Circuit Alternate Name List"),this.DoSearchGroup("Circuit Alternate Name List"));
			AddViewListItem("Circuit By Active Account","Circuit.List.CircuitByActiveAccount","Circuit.LIST.ByActiveAccount","CircuitByActiveAccount", this.DoSecurityLimits("Circuit By Active Account"),this.DoSearchGroup("Circuit By Active Account"));
			AddViewListItem("Circuit By Location","Circuit.List.CircuitByLocation","Circuit.LIST.ByLocation","CircuitByLocation", this.DoSecurityLimits("Circuit By Location"),this.DoSearchGroup("Circuit By Location"));
			AddViewListItem("Circuit Connectivity","Circuit.List.CircuitConnectivity","Circuit.LIST.Connectivity","CircuitConnectivity", this.DoSecurityLimits("Circuit Connectivity"),this.DoSearchGroup("Circuit Connectivity"));
			// The caption "Circuit List" goes with the list identifier Circuit.LIST.Detail, while
			// the plain Circuit.LIST belongs to the first "Circuit" view.
			AddViewListItem("Circuit List","Circuit.List","Circuit.LIST.Detail","CircuitList", this.DoSecurityLimits("Circuit List"),this.DoSearchGroup("Circuit List"));
			AddViewListItem("Circuit Type","CircuitType.List","CircuitType.LIST","CircuitType", this.DoSecurityLimits("Circuit Type"),this.DoSearchGroup("Circuit Type"));
			AddViewListItem("Circuit Name Template", "CircuitNameTemplate.List", "CircuitNameTemplate.LIST", "CircuitNameTemplate", this.DoSecurityLimits("Circuit Name Template"), this.DoSearchGroup("Circuit Name Template"));
			AddViewListItem("Circuit Note Category", "CircuitNoteCategory.List", "CircuitNoteCategory.LIST", "CircuitNoteCategory", this.DoSecurityLimits("Circuit Note Category"), this.DoSearchGroup("Circuit Note Category"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Cisco grouping menu under ConfiguredItem with one child, CiscoPhones, and no table schema of
	/// its own.
	/// </summary>
	public class Cisco:MenuBase{
		public const string SharedMetaKey="Cisco";
		public const string SharedDbKey="Cisco";
		public Cisco():base("Cisco","Cisco"){
			this.PrimaryTableSchemaKey="";
			this.Description="Manage information relating to Cisco sets and other related data.";
			this.ControlKey="Standard";
			this.ParentKey="ConfiguredItem";
		}

		public override void AddChildListItems(){
			AddChildListItem(new CiscoPhones());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Lists Cisco phones on the CiscoPhone schema. Its ParentKey matches Cisco.SharedMetaKey, and
	/// Cisco adds it as a child.
	/// </summary>
	public class CiscoPhones:MenuBase{
		public const string SharedMetaKey="CiscoPhones";
		public const string SharedDbKey="Cisco Phones";
		public CiscoPhones():base("Cisco Phones","Cisco Phones"){
			this.PrimaryTableSchemaKey="CiscoPhone";
			this.Description="Displays a list of phones configured in the CUCM.";
			this.ControlKey="Standard";
			this.ParentKey="Cisco";
		}

		public override void AddViewListItems(){
			AddViewListItem("Cisco Phone","CiscoPhone.List","Actions.CiscoPhone.LIST","CiscoPhone", this.DoSecurityLimits("Cisco Phone"),this.DoSearchGroup("Cisco Phone"));
			// The caption "Cisco Menu List" uses the list identifier CiscoPhone.LIST, while the
			// first view uses Actions.CiscoPhone.LIST. Each view keeps its own identifier.
			AddViewListItem("Cisco Menu List","DisplayBasicMenuView.ListCiscoPhone","CiscoPhone.LIST","CiscoMenuList", this.DoSecurityLimits("Cisco Menu List"),this.DoSearchGroup("Cisco Menu List"));
			AddViewListItem("Cisco Accounting View","CiscoPhone.List.AccountingView","CiscoPhone.LIST.AccountingView","CiscoAccountingView", this.DoSecurityLimits("Cisco Accounting View"),this.DoSearchGroup("Cisco Accounting View"));
			AddViewListItem("Cisco Connectivity View","CiscoPhone.List.ConnectivityView","CiscoPhone.LIST.ConnectivityView","CiscoConnectivityView", this.DoSecurityLimits("Cisco Connectivity View"),this.DoSearchGroup("Cisco Connectivity View"));
			AddViewListItem("Cisco Equipment Services View","CiscoPhone.List.EquipmentServicesView","CiscoPhone.LIST.EquipmentServiceView","CiscoEquipmentServicesView", this.DoSecurityLimits("Cisco Equipment Services View"),this.DoSearchGroup("Cisco Equipment Services View"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Raw data collection submenu under SystemAdmin. Its AddChildListItems adds two menus,
	/// StandardDirectory and StandardSetDevice.
	/// </summary>
	public class CollectRawDataRoot:MenuBase{
		public const string SharedMetaKey="CollectRawDataRoot";
		public const string SharedDbKey="CollectRawDataRoot";
		public CollectRawDataRoot():base("CollectRawDataRoot","Raw Data Collection"){
			this.PrimaryTableSchemaKey="";
			this.Description="Collect raw data from files, applications, or processes.";
			this.ControlKey="Standard";
			this.ParentKey="SystemAdmin";
		}

		/// <summary>
		/// CollectSource and CollectLocation below name this menu as their ParentKey but are not
		/// added here. Only these two menus are created in this list.
		/// </summary>
		public override void AddChildListItems(){
			AddChildListItem(new StandardDirectory());
			AddChildListItem(new StandardSetDevice());
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu for collection sources. It has a schema key but no view or child overrides, and its key
	/// and constants are all the compact form.
	/// </summary>
	public class CollectSource:MenuBase{
		public const string SharedMetaKey="CollectSource";
		public const string SharedDbKey="CollectSource";
		public CollectSource():base("CollectSource","Collection Source"){
			this.PrimaryTableSchemaKey="CollectSource";
			this.Description="Source where raw data is coming from.";
			this.ControlKey="Standard";
			this.ParentKey="CollectRawDataRoot";
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Menu for collection locations, set up the same way as CollectSource with its own
	/// CollectLocation schema.
	/// </summary>
	public class CollectLocation:MenuBase{
		public const string SharedMetaKey="CollectLocation";
		public const string SharedDbKey="CollectLocation";
		public CollectLocation():base("CollectLocation","Collection Location"){
			this.PrimaryTableSchemaKey="CollectLocation";
			this.Description="Location where raw data is collected.";
			this.ControlKey="Standard";
			this.ParentKey="CollectRawDataRoot";
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Subscribers menu with one list view of commanding officers.
	/// </summary>
	public class CommandingOfficers:MenuBase{
		public const string SharedMetaKey="CommandingOfficers";
		public const string SharedDbKey="Commanding Officers";
		public CommandingOfficers():base("Commanding Officers","Commanding Officers"){
			this.PrimaryTableSchemaKey="CommandingOfficer";
			this.Description="Manage the information relating to commanding officers.  As part of Late Payment Management in Accounting, a commanding officer can be notified if a payment is delinquent.";
			this.ControlKey="Views";
			this.ParentKey="Subscribers";
		}

		public override void AddViewListItems(){
			AddViewListItem("Commanding Officer","CommandingOfficer.List","CommandingOfficer.LIST","CommandingOfficer", this.DoSecurityLimits("Commanding Officer"),this.DoSearchGroup("Commanding Officer"));
		}
	}
}
namespace Unique.CAIRS.Menus{
	/// <summary>
	/// Submenu under SubscriberPortalSettings that holds the five package menus, and the second
	/// menu here with EnabledInCairs7 set to false.
	/// </summary>
	public class ConfigurationPackages:MenuBase{
		public const string SharedMetaKey="ConfigurationPackages";
		public const string SharedDbKey="Configuration Packages";
		public ConfigurationPackages():base("Configuration Packages","Configuration Packages"){
			this.PrimaryTableSchemaKey="";
			this.Description="Create templates of information (equipment, service, etc) to submit when creating a work order through Subscriber Portal.";
			this.ControlKey="SubMenu";
			this.ParentKey="SubscriberPortalSettings";
			this.EnabledInCairs7=false;
		}

		/// <summary>
		/// Creates the package menus in this order. CircuitPackage and CellPhonePackage each point
		/// their ParentKey back at this menu's SharedMetaKey.
		/// </summary>
		public override void AddChildListItems(){
			AddChildListItem(new SetDevicePackage());
			AddChildListItem(new CircuitPackage());
			AddChildListItem(new CellPhonePackage());
			AddChildListItem(new AuthorizationCodePackage());
			AddChildListItem(new GeneralTaskPackage());
		}
	}
}
