using System.Collections.Generic;
using Unique.DataLibrary;
using Unique.CAIRS.DL;
using Unique.CAIRS.Common;
using Unique.CoreBase;
using Unique.CoreBase.Configuration;
using Unique.CoreBase.Stamp;
using Unique.Meta;
using Unique.Utilities;
using Unique.Meta.MetaSearch;
using CUtil = Unique.CUtil;
using Unique.UtilityBase;
namespace Unique.CAIRS.Menus
{
	/// <summary>
	/// This supplies the menu information for the AutoNumberSetup section of the CAIRS application
	/// </summary>
	public class AutoNumberSetup : MenuBase
	{
		public const string SharedMetaKey = "AutoNumberSetup";
		public const string SharedDbKey = "Auto Number Setup";

		/// <summary>
		/// This entry is placed under SystemSettings with one schema view.
		/// </summary>
		public AutoNumberSetup()
			: base("Auto Number Setup", "Auto Number Setup")
		{
			this.PrimaryTableSchemaKey = "AutoNumberSchema";
			Description = "Setup the work order, trouble ticket, and other automatically generated numbers.";
			ControlKey = "Standard";
			ParentKey = "SystemSettings";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// The view key "AutoNumberSetup.List" follows the menu name, not the table name.
			AddViewListItem("Auto Number Schema", "AutoNumberSetup.List", "AutoNumberSchema.LIST", "AutoNumberSchema", DoSecurityLimits("Auto Number Schema"), DoSearchGroup("Auto Number Schema"));
		}
	} // end of class: AutoNumberSetup
} // end of namespace: Unique.CAIRS.Menus
