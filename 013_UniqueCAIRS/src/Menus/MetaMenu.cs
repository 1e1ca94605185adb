/*
 * Defines menu entries for the subscriber, subscriber portal, switch, switch sync, TDM-to-VoIP and
 * system administration areas, each as a MenuBase subclass whose constructor sets its keys,
 * description, control key and parent key. Container menus override AddChildListItems and build
 * new child menu objects. Leaf menus override AddViewListItems and register views, passing each
 * view's name to DoSecurityLimits and DoSearchGroup. Each ParentKey string names another menu's
 * SharedMetaKey, and where both menus appear here the parent's child list holds that child, so
 * renaming a key means editing both sides. In this file every "SubMenu" menu builds children and
 * every "Views" menu registers views.
 */
using System.Collections.Generic;
using System.Linq;
using System.Web;
using Unique;
using Unique.CAIRS;
using Unique.CAIRS.MetaServices;
using Unique.CairsCommon;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
	/// <summary>
	/// Leaf menu under SubscriberPortalSettings with a single view over system settings, narrowed
	/// by its own DoSearchGroup override to rows whose Category is "Subscriber Portal".
	/// </summary>
	public class SubscriberPortalGeneralSettings : MenuBase
	{
		/// <summary>
		/// Meta key other menus point at; SubscriberPortalSettings is the matching parent that
		/// lists this menu as a child.
		/// </summary>
		public const string SharedMetaKey = "SubscriberPortalGeneralSettings";
		/// <summary>
		/// Passed as both base constructor arguments and differs from the meta key only by spaces.
		/// </summary>
		public const string SharedDbKey = "Subscriber Portal General Settings";

		/// <summary>
		/// Instantiates a new instance of the SubscriberPortalGeneralSettings class 
		/// </summary>
		public SubscriberPortalGeneralSettings() : base(SharedDbKey, SharedDbKey)
		{
			// Same schema key as the fourth argument of the single view registered below.
			PrimaryTableSchemaKey = "SystemSettings";

			Description = "Manage settings for the Subscriber Portal web interface.";
			ControlKey = "Views";
			ParentKey = "SubscriberPortalSettings";
		}

		/// <summary>
		/// The view name "System Settings" is also the case label in DoSearchGroup, so renaming it
		/// here without changing the switch drops the Category filter and falls back to the base
		/// search group.
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("System Settings", "SystemSettings.List", "SystemSettings.LIST", "SystemSettings", DoSecurityLimits("System Settings"), DoSearchGroup("System Settings"));
		}

		/// <summary>
		/// Replaces the base search group for one view name only; any other key goes to the base
		/// implementation unchanged.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "System Settings": 
					// The group joins its parts with " AND ", so the Category condition narrows
					// whatever AddGroupsToSearchGroup supplies rather than widening it.
					var sg1 = new Unique.Meta.MetaSearch.Group(" AND ");
                     // Nested groups come from AddGroupsToSearchGroup for the same key, and the
                     // Category item added next is combined with them.
                     sg1.Groups = AddGroupsToSearchGroup(key);
                     // Equality test on the Category field against the literal "Subscriber
                     // Portal", typed as a string and not null; Table is left empty rather than
                     // named.
                     sg1.AddItem(  new Unique.Meta.MetaSearch.Item()
                     {
                     	Table = "",
                     	Field = "Category",
                     	Caption = "",
                     	SearchType = "=",
                     	IsNull = false,
                     	Value = "Subscriber Portal",
                     	DisplayValue = "",
                     	DataType = "String",
                     	CompareTable = "",
                     	CompareField = ""
                     });
					// Returning here keeps the base group from being built for this key.
					return sg1;
				// Keys other than "System Settings" keep whatever the base class builds.
				default:  return base.DoSearchGroup(key);
			}
		}

		
	}

	/// <summary>
	/// Leaf menu under SubscriberPortalSettings with one profile-based subscriber view and no
	/// primary table schema key.
	/// </summary>
	public class SubscriberPortalSecurity : MenuBase
	{
		public const string SharedMetaKey = "SubscriberPortalSecurity";
		public const string SharedDbKey = "Subscriber Portal Security";

		/// <summary>
		/// Instantiates a new instance of the SubscriberPortalSecurity class 
		/// </summary>
		public SubscriberPortalSecurity() : base(SharedDbKey, SharedDbKey)
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage Subscriber - Profile association to implement security for Subscriber Portal.";
			ControlKey = "Standard";
			ParentKey = "SubscriberPortalSettings";
			// One of only two menus in this file that set EnabledInCairs7 to false; the other is
			// SwitchFeatureExport.
			EnabledInCairs7 = false;
		}

		public override void AddViewListItems()
		{
			// No DoSearchGroup override exists in this class, so the view gets the base search
			// group for its name.
			AddViewListItem("Subscriber Billing Account View", "Subscribers.List.ListProfile", "Subscribers.LIST.Profile", "SubscriberBillingAccountView", DoSecurityLimits("Subscriber Billing Account View"), DoSearchGroup("Subscriber Billing Account View"));
		}

		
	}

	/// <summary>
	/// Container menu placed under SystemAdmin; its ParentKey matches SystemAdmin's SharedMetaKey,
	/// and SystemAdmin adds this menu to its children.
	/// </summary>
	public class SubscriberPortalSettings : MenuBase
	{
		public const string SharedMetaKey = "SubscriberPortalSettings";
		public const string SharedDbKey = "Subscriber Portal Settings";

		/// <summary>
		/// Instantiates a new instance of the SubscriberPortalSettings class 
		/// </summary>
		public SubscriberPortalSettings() : base(SharedDbKey, SharedDbKey)
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage settings for Subscriber Portal.";
			ControlKey = "Standard";
			ParentKey = "SystemAdmin";
		}

		/// <summary>
		/// Child order here is the order of the AddChildListItem calls; each child's ParentKey is
		/// "SubscriberPortalSettings" where its constructor appears in this file.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new ConfigurationPackages());
			AddChildListItem(new SubscriberPortalGeneralSettings());
			AddChildListItem(new SubscriberPortalSecurity());
		}

		
	}

	/// <summary>
	/// Top-level container under "cairs" that groups the subscriber-related menus.
	/// </summary>
	public class Subscribers : MenuBase
	{
		public const string SharedMetaKey = "Subscribers";
		public const string SharedDbKey = "Subscribers";

		/// <summary>
		/// Instantiates a new instance of the Subscribers class 
		/// </summary>
		public Subscribers() : base(SharedDbKey, SharedDbKey)
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage information relating to each subscriber.  A subscriber is any person, business, or group that requires Equipment, Services, and/or a Set Devices.";
			ControlKey = "Standard";
			ParentKey = "cairs";
		}

		/// <summary>
		/// Each call builds new child instances, and their constructors set their own keys;
		/// SupervisingManagers and TelephoneControlOfficerGroup both point back here through
		/// ParentKey "Subscribers".
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new SubscriberListings());
			AddChildListItem(new TelephoneControlOfficerGroup());
			AddChildListItem(new ResourceManagerGroup());
			AddChildListItem(new CommandingOfficers());
			AddChildListItem(new SupervisingManagers());
      AddChildListItem(new PortalViews());
        }

		
	}

	/// <summary>
	/// Leaf menu under Subscribers with one view keyed on the SupervisingManager schema.
	/// </summary>
	public class SupervisingManagers : MenuBase
	{
		public const string SharedMetaKey = "SupervisingManagers";
		public const string SharedDbKey = "Supervising Managers";

		/// <summary>
		/// Instantiates a new instance of the SupervisingManagers class 
		/// </summary>
		public SupervisingManagers() : base(SharedDbKey, SharedDbKey)
		{
			// Matches the fourth argument of its view and the view's name with the space removed.
			PrimaryTableSchemaKey = "SupervisingManager";

			Description = "Manage the information relating to supervising managers.  Supervising Managers have permission to view data in subscriber portal and can be limited by site and/or organization.";
			ControlKey = "Views";
			ParentKey = "Subscribers";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Supervising Manager", "SupervisingManager.List", "SupervisingManager.LIST", "SupervisingManager", DoSecurityLimits("Supervising Manager"), DoSearchGroup("Supervising Manager"));
		}

		
	}

	/// <summary>
	/// Leaf menu under TDMToVoipSettings; unlike the menus above, its second base argument
	/// "Association Sets" differs from its key.
	/// </summary>
	public class SwitchAssociationSets : MenuBase
	{
		public const string SharedMetaKey = "SwitchAssociationSets";
		public const string SharedDbKey = "SwitchAssociationSets";

		/// <summary>
		/// Instantiates a new instance of the SwitchAssociationSets class 
		/// </summary>
		public SwitchAssociationSets() : base("SwitchAssociationSets", "Association Sets")
		{
			// Same schema key as the fourth argument of the registered view.
			PrimaryTableSchemaKey = "TDMToVoipAssociationMain";

			Description = "Manage field associations between switches";
			ControlKey = "Views";
			ParentKey = "TDMToVoipSettings";
		}

		public override void AddViewListItems()
		{
			// The view name is "TDMTo Voip Association Main" as written, and the same string goes
			// to DoSecurityLimits and DoSearchGroup, so all three must stay identical.
			AddViewListItem("TDMTo Voip Association Main", "TdmToVoipConversionAssociations.List", "TdmToVoipConversionAssociations.LIST", "TDMToVoipAssociationMain", DoSecurityLimits("TDMTo Voip Association Main"), DoSearchGroup("TDMTo Voip Association Main"));
		}

		
	}

	/// <summary>
	/// Leaf menu under TDMToVoipSettings for lookup tables; its second base argument is "Lookup
	/// Tables".
	/// </summary>
	public class SwitchConversionLookupTables : MenuBase
	{
		public const string SharedMetaKey = "SwitchConversionLookupTables";
		public const string SharedDbKey = "SwitchConversionLookupTables";

		/// <summary>
		/// Instantiates a new instance of the SwitchConversionLookupTables class 
		/// </summary>
		public SwitchConversionLookupTables() : base("SwitchConversionLookupTables", "Lookup Tables")
		{
			PrimaryTableSchemaKey = "TDMToVoipLookupMain";

			Description = "Lookup tables are similar to cut sheets and provide a way to incorporate non-tdm data (e.g., MAC Address, IP Address, etc) when converting from a TDM set to VoIP set.";
			ControlKey = "Views";
			ParentKey = "TDMToVoipSettings";
		}

		public override void AddViewListItems()
		{
			// The two list identifiers use different stems, so each must be kept in line with what
			// it names on its own, not derived from the other.
			AddViewListItem("TDMTo Voip Lookup Main", "TdmToVoipConversionLookupItems.List", "TdmToVoipLookupItems.LIST", "TDMToVoipLookupMain", DoSecurityLimits("TDMTo Voip Lookup Main"), DoSearchGroup("TDMTo Voip Lookup Main"));
		}

		
	}

	/// <summary>
	/// Leaf menu under TDMToVoipSettings for translation tables; its second base argument is
	/// "Translation Tables".
	/// </summary>
	public class SwitchConversionTranslationTables : MenuBase
	{
		public const string SharedMetaKey = "SwitchConversionTranslationTables";
		public const string SharedDbKey = "SwitchConversionTranslationTables";

		/// <summary>
		/// Instantiates a new instance of the SwitchConversionTranslationTables class 
		/// </summary>
		public SwitchConversionTranslationTables() : base("SwitchConversionTranslationTables", "Translation Tables")
		{
			PrimaryTableSchemaKey = "TDMToVoipTranslationMain";

			Description = "Translation tables are field specific and associate OLD values to NEW values";
			ControlKey = "Views";
			ParentKey = "TDMToVoipSettings";
		}

		public override void AddViewListItems()
		{
			// View name, security limits and search group all use the same literal string, as in
			// every view registration here.
			AddViewListItem("TDMTo Voip Translation Main", "TdmToVoipTranslation.List", "TdmToVoipTranslation.LIST", "TDMToVoipTranslationMain", DoSecurityLimits("TDMTo Voip Translation Main"), DoSearchGroup("TDMTo Voip Translation Main"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SwitchMain with six views; SwitchMain passes the same second base argument
	/// "Switches".
	/// </summary>
	public class Switches : MenuBase
	{
		public const string SharedMetaKey = "Switches";
		public const string SharedDbKey = "Switches";

		/// <summary>
		/// Instantiates a new instance of the Switches class 
		/// </summary>
		public Switches() : base("Switches", "Switches")
		{
			// Matches the fourth argument of the first view, "Switch"; SwitchSync uses the same
			// schema key for its view.
			PrimaryTableSchemaKey = "Switch";

			Description = "Manage switches and all related switch connectivity.";
			ControlKey = "Views";
			ParentKey = "SwitchMain";
		}

		public override void AddViewListItems()
		{
			// Views are registered in this order, and each passes its own name to DoSecurityLimits
			// and DoSearchGroup.
			AddViewListItem("Switch", "Switch.List", "Actions.Switch.LIST", "Switch", DoSecurityLimits("Switch"), DoSearchGroup("Switch"));
			AddViewListItem("Switch List By Site Name", "Auto.Switches.SwitchListBySiteName.List", "Switch.LIST.Summary", "SwitchSiteNameView", DoSecurityLimits("Switch List By Site Name"), DoSearchGroup("Switch List By Site Name"));
			AddViewListItem("Switch Common Settings Detailed", "SwitchCommonSetting.List", "SwitchCommonSetting.LIST", "SwitchCommonSettingsDetailed", DoSecurityLimits("Switch Common Settings Detailed"), DoSearchGroup("Switch Common Settings Detailed"));
			// This view's second identifier ends in ".InsertUpdate" rather than ".List", unlike
			// most registrations here.
			AddViewListItem("Class Of Service Name", "ClassOfServiceName.InsertUpdate", "ClassOfServiceName.LIST", "ClassOfServiceName", DoSecurityLimits("Class Of Service Name"), DoSearchGroup("Class Of Service Name"));
			// The fourth argument "Class_Of_Restriction_Name" uses underscores, not the name with
			// spaces removed, so it must be copied exactly as written.
			AddViewListItem("Class Of Restriction Name", "ClassOfRestrictionName.InsertUpdate", "ClassOfRestrictionName.LIST", "Class_Of_Restriction_Name", DoSecurityLimits("Class Of Restriction Name"), DoSearchGroup("Class Of Restriction Name"));
			AddViewListItem("Switch Software Load", "SwitchSoftwareLoad.List", "SwitchSoftwareLoad.LIST", "SwitchSoftwareLoad", DoSecurityLimits("Switch Software Load"), DoSearchGroup("Switch Software Load"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SwitchMain with one view and an empty primary table schema key.
	/// </summary>
	public class SwitchFeatureExport : MenuBase
	{
		public const string SharedMetaKey = "SwitchFeatureExport";
		public const string SharedDbKey = "SwitchFeatureExport";

		/// <summary>
		/// Instantiates a new instance of the SwitchFeatureExport class 
		/// </summary>
		public SwitchFeatureExport() : base("SwitchFeatureExport", "Export Features")
		{
			PrimaryTableSchemaKey = "";

			Description = "Export Switch Features";
			ControlKey = "Standard";
			ParentKey = "SwitchMain";
			// Sets EnabledInCairs7 to false, as SubscriberPortalSecurity also does.
			EnabledInCairs7 = false;
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Switch Feature By Type", "SwitchFeatureExport.List", "SwitchFeatureExport.LIST", "SwitchFeatureByType", DoSecurityLimits("Switch Feature By Type"), DoSearchGroup("Switch Feature By Type"));
		}

		
	}

	/// <summary>
	/// Container menu under "cairs" whose base arguments are "Switch Main" and "Switches"; it
	/// gathers the switch-related menus.
	/// </summary>
	public class SwitchMain : MenuBase
	{
		public const string SharedMetaKey = "SwitchMain";
		public const string SharedDbKey = "Switch Main";

		/// <summary>
		/// Instantiates a new instance of the SwitchMain class 
		/// </summary>
		public SwitchMain() : base("Switch Main", "Switches")
		{
			// Empty, as in every menu in this file that overrides AddChildListItems.
			PrimaryTableSchemaKey = "";

			Description = "Manage switches and all related switch connectivity.";
			ControlKey = "SubMenu";
			ParentKey = "cairs";
		}

		/// <summary>
		/// Switches, SwitchSyncKey, SwitchNumberPlan, SwitchFeatureExport and TDMToVoipSettings are
		/// shown here with ParentKey "SwitchMain", matching this list.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new Switches());
			AddChildListItem(new SwitchSyncKey());
			AddChildListItem(new FeatureManagement());
			AddChildListItem(new SetTypeManagementUtility());
			AddChildListItem(new SwitchNumberPlan());
			AddChildListItem(new SwitchFeatureExport());
			AddChildListItem(new SetExport());
			AddChildListItem(new ScriptExport());
			AddChildListItem(new PassthroughDevices());
			AddChildListItem(new TDMToVoipSettings());
		}

		
	}

	/// <summary>
	/// Standard-control leaf menu under SwitchMain with two number plan views.
	/// </summary>
	public class SwitchNumberPlan : MenuBase
	{
		public const string SharedMetaKey = "SwitchNumberPlan";
		public const string SharedDbKey = "Switch Number Plan";

		/// <summary>
		/// Instantiates a new instance of the SwitchNumberPlan class 
		/// </summary>
		public SwitchNumberPlan() : base("Switch Number Plan", "Number Plan")
		{
			PrimaryTableSchemaKey = "NumberPlanMain";

			Description = "Administrators create the various exchanges or dialing plans used within the database.";
			ControlKey = "Standard";
			ParentKey = "SwitchMain";
		}

		public override void AddViewListItems()
		{
			// First view keyed on NumberPlanMain, the same key as PrimaryTableSchemaKey; the
			// second view uses a separate key.
			AddViewListItem("Number Plan Main", "NumberPlanMain.List", "Actions.NumberPlanMain.LIST", "NumberPlanMain", DoSecurityLimits("Number Plan Main"), DoSearchGroup("Number Plan Main"));
			AddViewListItem("Number Plan By Site And Switch", "NumberPlan.List", "NumberPlan.LIST", "NumberPlanBySiteAndSwitch", DoSecurityLimits("Number Plan By Site And Switch"), DoSearchGroup("Number Plan By Site And Switch"));
		}

		
	}

	/// <summary>
	/// Leaf menu under DataSyncCenter, not SwitchMain, and it is not among SwitchMain's children.
	/// </summary>
	public class SwitchSync : MenuBase
	{
		public const string SharedMetaKey = "SwitchSync";
		public const string SharedDbKey = "Switch Sync";

		/// <summary>
		/// Instantiates a new instance of the SwitchSync class 
		/// </summary>
		public SwitchSync() : base("Switch Sync", "EWSD Switch Sync")
		{
			// Same schema key as the Switches menu, so both menus' views are keyed on "Switch".
			PrimaryTableSchemaKey = "Switch";

			Description = "Compare and import data from switches to the cairs.net database.";
			ControlKey = "Views";
			ParentKey = "DataSyncCenter";
		}

		public override void AddViewListItems()
		{
			// Its view name "Switch" is the same as the first view in Switches, while the list
			// identifiers differ.
			AddViewListItem("Switch", "Auto.SwitchSync.Switch.List", "SwitchSync.LIST", "Switch", DoSecurityLimits("Switch"), DoSearchGroup("Switch"));
		}

		
	}

	/// <summary>
	/// Container under SwitchMain for the VoIP sync request, schedule and history menus; it uses
	/// the "Standard" control key rather than "SubMenu", yet it builds children.
	/// </summary>
	public class SwitchSyncKey : MenuBase
	{
		public const string SharedMetaKey = "SwitchSyncKey";
		public const string SharedDbKey = "SwitchSyncKey";

		/// <summary>
		/// Instantiates a new instance of the SwitchSyncKey class 
		/// </summary>
		public SwitchSyncKey() : base("SwitchSyncKey", "VoIP Switch Sync")
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage and schedule switch syncs for VoIP switches, including CALTETIX 3C, Cisco Unified Communications Manager, and Avaya AS5300.";
			ControlKey = "Standard";
			ParentKey = "SwitchMain";
		}

		/// <summary>
		/// All three children set ParentKey "SwitchSyncKey", matching this menu's SharedMetaKey.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new SyncRequestKey());
			AddChildListItem(new SyncScheduleKey());
			AddChildListItem(new SyncHistoryKey());
		}

		
	}

	/// <summary>
	/// Leaf menu under DataSyncCenter with one view whose name, schema key and meta key all derive
	/// from "SwitchSyncProject".
	/// </summary>
	public class SwitchSyncProject : MenuBase
	{
		public const string SharedMetaKey = "SwitchSyncProject";
		public const string SharedDbKey = "SwitchSyncProject";

		/// <summary>
		/// Instantiates a new instance of the SwitchSyncProject class 
		/// </summary>
		public SwitchSyncProject() : base("SwitchSyncProject", "Switch Sync Project")
		{
			PrimaryTableSchemaKey = "SwitchSyncProject";

			Description = "Synchronize switch data to CAIRS.Net";
			ControlKey = "Views";
			ParentKey = "DataSyncCenter";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Switch Sync Project", "SwitchSyncProject.List", "SwitchSyncProject.LIST", "SwitchSyncProject", DoSecurityLimits("Switch Sync Project"), DoSearchGroup("Switch Sync Project"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SwitchSyncKey that lists sync history rows keyed on SwitchSyncHistory.
	/// </summary>
	public class SyncHistoryKey : MenuBase
	{
		public const string SharedMetaKey = "SyncHistoryKey";
		public const string SharedDbKey = "SyncHistoryKey";

		/// <summary>
		/// Instantiates a new instance of the SyncHistoryKey class 
		/// </summary>
		public SyncHistoryKey() : base("SyncHistoryKey", "Sync History")
		{
			PrimaryTableSchemaKey = "SwitchSyncHistory";

			Description = "Shows a history of previously run VoIP switch syncs, including syncs currently in progress.";
			ControlKey = "Standard";
			ParentKey = "SwitchSyncKey";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Switch Sync History", "SwitchSyncHistory.List", "SwitchSyncHistory.LIST", "SwitchSyncHistory", DoSecurityLimits("Switch Sync History"), DoSearchGroup("Switch Sync History"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SwitchSyncKey whose single view lists pending requests keyed on
	/// SwitchSyncRequest.
	/// </summary>
	public class SyncRequestKey : MenuBase
	{
		public const string SharedMetaKey = "SyncRequestKey";
		public const string SharedDbKey = "SyncRequestKey";

		/// <summary>
		/// Instantiates a new instance of the SyncRequestKey class 
		/// </summary>
		public SyncRequestKey() : base("SyncRequestKey", "Sync Request")
		{
			PrimaryTableSchemaKey = "SwitchSyncRequest";

			Description = "Request a switch sync to run one time, either now or at a specified future date and time, subject to the switch sync CES process runtime for the specified switch type.";
			ControlKey = "Standard";
			ParentKey = "SwitchSyncKey";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Switch Sync Request Pending", "SwitchSyncRequest.List", "SwitchSyncRequest.LIST", "SwitchSyncRequest", DoSecurityLimits("Switch Sync Request Pending"), DoSearchGroup("Switch Sync Request Pending"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SwitchSyncKey whose single view is keyed on SwitchSyncScheduleMain.
	/// </summary>
	public class SyncScheduleKey : MenuBase
	{
		public const string SharedMetaKey = "SyncScheduleKey";
		public const string SharedDbKey = "SyncScheduleKey";

		/// <summary>
		/// Instantiates a new instance of the SyncScheduleKey class 
		/// </summary>
		public SyncScheduleKey() : base("SyncScheduleKey", "Sync Schedule")
		{
			PrimaryTableSchemaKey = "SwitchSyncScheduleMain";

			Description = "Create a recurring sync schedule.  This schedule is checked each time the related CES process runs, along with one-time sync requests, to determine if a sync needs to run or not.";
			ControlKey = "Standard";
			ParentKey = "SwitchSyncKey";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Switch Sync Schedule Main", "SwitchSyncScheduleMain.List", "SwitchSyncScheduleMain.LIST", "SwitchSyncScheduleMain", DoSecurityLimits("Switch Sync Schedule Main"), DoSearchGroup("Switch Sync Schedule Main"));
		}

		
	}

	/// <summary>
	/// Container menu under "cairs" that is the parent of SubscriberPortalSettings,
	/// SystemMetadataKey, SystemSettings and SystemTaskListDebug in this file.
	/// </summary>
	public class SystemAdmin : MenuBase
	{
		public const string SharedMetaKey = "SystemAdmin";
		public const string SharedDbKey = "System Admin";

		/// <summary>
		/// Instantiates a new instance of the SystemAdmin class 
		/// </summary>
		public SystemAdmin() : base("System Admin", "System Admin")
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage security and other administrative settings and actions.";
			ControlKey = "SubMenu";
			ParentKey = "cairs";
		}

		/// <summary>
		/// Thirteen children are built, in this order, on each call.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new Security());
			AddChildListItem(new DataSyncCenter());
			AddChildListItem(new WorkFlowSetup());
			AddChildListItem(new SystemSettings());
			AddChildListItem(new SubscriberPortalSettings());
			AddChildListItem(new CallRecordSettigns());
			AddChildListItem(new BillingSettings());
			AddChildListItem(new ServiceManagement());
			AddChildListItem(new NumberPlan());
			AddChildListItem(new SystemMetadataKey());
			AddChildListItem(new SystemTaskListDebug());
			AddChildListItem(new CustomReportTemplates());
			AddChildListItem(new StandardReport());
		}

		
	}

	/// <summary>
	/// Leaf menu under SystemMetadataKey with one view keyed on SystemMetadataMain.
	/// </summary>
	public class SystemMetadataDetail : MenuBase
	{
		public const string SharedMetaKey = "SystemMetadataDetail";
		public const string SharedDbKey = "System Metadata Detail";

		/// <summary>
		/// Instantiates a new instance of the SystemMetadataDetail class 
		/// </summary>
		public SystemMetadataDetail() : base("System Metadata Detail", "System Metadata Detail")
		{
			PrimaryTableSchemaKey = "SystemMetadataMain";

			Description = "The metadata used for system configuration.";
			ControlKey = "Standard";
			ParentKey = "SystemMetadataKey";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("System Metadata Main", "SystemMetadataMain.List", "SystemMetadataMain.LIST", "SystemMetadataMain", DoSecurityLimits("System Metadata Main"), DoSearchGroup("System Metadata Main"));
		}

		
	}

	/// <summary>
	/// Leaf menu under SystemMetadataKey that reuses its own constants instead of literals, so
	/// changing SharedMetaKey or SharedDbKey also changes its schema key, view name and view key.
	/// </summary>
	public class AnalyticReport : MenuBase
	{
		public const string SharedMetaKey = "AnalyticReport";
		public const string SharedDbKey = "Analytic Report";

		/// <summary>
		/// Instantiates a new instance of the AnalyticReport class 
		/// </summary>
		public AnalyticReport() : base("Analytic Report", "Analytic Reports")
		{
			// Set to the meta key "AnalyticReport", the same value passed as the view's fourth
			// argument.
			PrimaryTableSchemaKey = SharedMetaKey;

			Description = "The reports exported by Cairs Analytics.";
			ControlKey = "Standard";
			ParentKey = "SystemMetadataKey";
		}

		public override void AddViewListItems()
		{
			// SharedDbKey "Analytic Report" is both the view name and the key given to
			// DoSecurityLimits and DoSearchGroup.
			AddViewListItem(SharedDbKey, "AnalyticReport.List", "AnalyticReport.LIST", SharedMetaKey, DoSecurityLimits(SharedDbKey), DoSearchGroup(SharedDbKey));
		}

		
	}

	/// <summary>
	/// Container under SystemAdmin for metadata menus; it uses "Standard" control and an empty
	/// description.
	/// </summary>
	public class SystemMetadataKey : MenuBase
	{
		public const string SharedMetaKey = "SystemMetadataKey";
		public const string SharedDbKey = "SystemMetadataKey";

		/// <summary>
		/// Instantiates a new instance of the SystemMetadataKey class 
		/// </summary>
		public SystemMetadataKey() : base("SystemMetadataKey", "System Metadata")
		{
			PrimaryTableSchemaKey = "";

			Description = "";
			ControlKey = "Standard";
			ParentKey = "SystemAdmin";
		}

		/// <summary>
		/// SystemMetadataDetail and AnalyticReport, both shown here, set ParentKey
		/// "SystemMetadataKey" to match this list.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new CustomGlobalReportConfiguration());
			AddChildListItem(new SystemMetadataDetail());
			AddChildListItem(new AnalyticReport());
			AddChildListItem(new ImportedMetadataFileHistory());
			AddChildListItem(new MetadataHistory());
		}

		
	}

	/// <summary>
	/// Container menu under SystemAdmin for general settings menus, using the "SubMenu" control
	/// key.
	/// </summary>
	public class SystemSettings : MenuBase
	{
		public const string SharedMetaKey = "SystemSettings";
		public const string SharedDbKey = "System Settings";

		/// <summary>
		/// Instantiates a new instance of the SystemSettings class 
		/// </summary>
		public SystemSettings() : base("System Settings", "System Settings")
		{
			PrimaryTableSchemaKey = "";

			Description = "Manage the settings that run cairs.net";
			ControlKey = "SubMenu";
			ParentKey = "SystemAdmin";
		}

		/// <summary>
		/// Each child is newly constructed on every call, in the order listed.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new Settings());
			AddChildListItem(new EmailSettings());
			AddChildListItem(new AutoNumberSetup());
			AddChildListItem(new OrganizationLevels());
			AddChildListItem(new SiteLevels());
			AddChildListItem(new FieldCustomization());
		}

		
	}

	/// <summary>
	/// Leaf menu under SystemAdmin; its keys contain parentheses, "System Task List(Debug)", passed
	/// as both base arguments.
	/// </summary>
	public class SystemTaskListDebug : MenuBase
	{
		public const string SharedMetaKey = "SystemTaskListDebug";
		public const string SharedDbKey = "System Task List(Debug)";

		/// <summary>
		/// Instantiates a new instance of the SystemTaskListDebug class 
		/// </summary>
		public SystemTaskListDebug() : base("System Task List(Debug)", "System Task List(Debug)")
		{
			PrimaryTableSchemaKey = "SystemTaskListGroups";

			Description = "List of tasks that needs to be done when cairs.net is installed";
			ControlKey = "Views";
			ParentKey = "SystemAdmin";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("System Task List Groups", "SystemTaskListGroups.List", "SystemTaskListGroups.LIST", "SystemTaskListGroups", DoSecurityLimits("System Task List Groups"), DoSearchGroup("System Task List Groups"));
		}

		
	}

	/// <summary>
	/// Container menu under SwitchMain for the three TDM-to-VoIP conversion menus; the three
	/// children above set ParentKey to this SharedMetaKey.
	/// </summary>
	public class TDMToVoipSettings : MenuBase
	{
		public const string SharedMetaKey = "TDMToVoipSettings";
		public const string SharedDbKey = "TDMToVoipSettings";

		/// <summary>
		/// Instantiates a new instance of the TDMToVoipSettings class 
		/// </summary>
		public TDMToVoipSettings() : base("TDMToVoipSettings", "TDM To Voip Conversion")
		{
			PrimaryTableSchemaKey = "";

			// Left empty, as in SystemMetadataKey.
			Description = "";
			ControlKey = "SubMenu";
			ParentKey = "SwitchMain";
		}

		/// <summary>
		/// Adds the association, lookup and translation menus in that order.
		/// </summary>
		public override void AddChildListItems()
		{
			AddChildListItem(new SwitchAssociationSets());
			AddChildListItem(new SwitchConversionLookupTables());
			AddChildListItem(new SwitchConversionTranslationTables());
		}

		
	}

	/// <summary>
	/// Leaf menu under Subscribers with two views over TCO data.
	/// </summary>
	public class TelephoneControlOfficerGroup : MenuBase
	{
		public const string SharedMetaKey = "TelephoneControlOfficerGroup";
		public const string SharedDbKey = "Telephone Control Officer Group";

		/// <summary>
		/// Instantiates a new instance of the TelephoneControlOfficerGroup class 
		/// </summary>
		public TelephoneControlOfficerGroup() : base("Telephone Control Officer Group", "Telephone Control Officer Group")
		{
			PrimaryTableSchemaKey = "TCOMain";

			Description = "Manage the information relating to the individual(s) responsible for services relating to a group of subscribers.  Also known as a Telephone Control Office (TCO).";
			ControlKey = "Views";
			ParentKey = "Subscribers";
		}

		public override void AddViewListItems()
		{
			// Unlike most views here, the name is the bare schema key "TCOMain", and the second
			// identifier is "DisplayBasicMenuView.TCOMain".
			AddViewListItem("TCOMain", "DisplayBasicMenuView.TCOMain", "TCOMain.LIST", "TCOMain", DoSecurityLimits("TCOMain"), DoSearchGroup("TCOMain"));
			// Second view uses a separate schema key, TCOAssociationDetails, from the menu's
			// PrimaryTableSchemaKey "TCOMain".
			AddViewListItem("TCOAssociation Details", "SubscriberManager.List.Assigned", "TCOMain.LIST.Assigned", "TCOAssociationDetails", DoSecurityLimits("TCOAssociation Details"), DoSearchGroup("TCOAssociation Details"));
		}

		
	}


}
