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
	/// This supplies the menu information for the Avaya section of the CAIRS application
	/// </summary>
	public class Avaya : MenuBase
	{
		public const string SharedMetaKey = "Avaya";
		public const string SharedDbKey = "Avaya";

		/// <summary>
		/// This is a grouping entry with no table. Its content comes from the child menu added
		/// below.
		/// </summary>
		public Avaya()
			: base("Avaya", "Avaya")
		{
			this.PrimaryTableSchemaKey = "";
			Description = "Manage information relating to Avaya sets and other related data.  Currently supports sets assigned in an AS5300 switch.  Other Avaya switch types are managed under Set Management.";
			ControlKey = "Standard";
			ParentKey = "ConfiguredItem";
		}

		/// <summary>
		/// allows the addition of child list items
		/// </summary>
		public override void AddChildListItems()
		{
			// A fresh AS5300Phones instance is created each time this method runs.
			AddChildListItem(new AS5300Phones());
		}
	} // end of class: Avaya
} // end of namespace: Unique.CAIRS.Menus
