/*
 * Declares the AS5300 Phones menu entry, which the Avaya menu creates as its child, and registers
 * four list views over the AS5300Phone table schema. Each view's security limits and search group
 * are looked up by the view's own name. The class does not override DoSearchGroup, so every view
 * gets the base search group.
 */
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
	/// This supplies the menu information for the AS5300Phones section of the CAIRS application
	/// </summary>
	public class AS5300Phones : MenuBase
	{
		/// <summary>
		/// SharedMetaKey has no spaces, while SharedDbKey and the first base constructor argument
		/// use the spaced form "AS5300 Phones".
		/// </summary>
		public const string SharedMetaKey = "AS5300Phones";
		public const string SharedDbKey = "AS5300 Phones";

		public AS5300Phones()
			: base("AS5300 Phones", "AS5300 Phones")
		{
			this.PrimaryTableSchemaKey = "AS5300Phone";
			Description = "Displays a list of Avaya sets and related data.  Some Avaya set types are managed in under the Configured Sets menu.";
			ControlKey = "Standard";
			// ParentKey names the Avaya menu, whose AddChildListItems is where this class is
			// instantiated.
			ParentKey = "Avaya";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// avaya
			AddViewListItem("AS5300 Phone", "DisplayBasicMenuView.AS5300Phone", "AS5300Phone.LIST", "AS5300Phone", DoSecurityLimits("AS5300 Phone"), DoSearchGroup("AS5300 Phone"));
			AddViewListItem("AS5300 Accounting View", "AS5300Phone.List.AccountingView", "AS5300Phone.LIST.AccountingView", "AS5300AccountingView", DoSecurityLimits("AS5300 Accounting View"), DoSearchGroup("AS5300 Accounting View"));
			AddViewListItem("AS5300 Connectivity View", "AS5300Phone.List.ConnectivityView", "AS5300Phone.LIST.ConnectivityView", "AS5300ConnectivityView", DoSecurityLimits("AS5300 Connectivity View"), DoSearchGroup("AS5300 Connectivity View"));
			AddViewListItem("AS5300 Equipment Services View", "AS5300Phone.List.EquipmentServicesView", "AS5300Phone.LIST.EquipmentServiceView", "AS5300EquipmentServicesView", DoSecurityLimits("AS5300 Equipment Services View"), DoSearchGroup("AS5300 Equipment Services View"));
		}
	} // end of class: AS5300Phones
} // end of namespace: Unique.CAIRS.Menus
