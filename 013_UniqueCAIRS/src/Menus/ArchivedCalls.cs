/*
 * Declares the Archived Calls menu over the CallRecordArchive table schema and registers its two
 * call archive views. The class does not override DoSearchGroup, so both views take the base
 * search group for their names.
 */
using Unique.DataLibrary;
using Unique.CAIRS.DL;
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
	/// Summary description for ArchivedCalls
	/// </summary>
	public class ArchivedCalls : MenuBase
	{
		public const string SharedMetaKey = "ArchivedCalls";
		public const string SharedDbKey = "Archived Calls";

		public ArchivedCalls()
			: base("Archived Calls", "Archived Calls")
		{
			this.PrimaryTableSchemaKey = "CallRecordArchive";
			Description = "View and Search for call information within your archived call database.";
			ControlKey = "Standard";
			ParentKey = "CallsMediaImports";
		}

		public override void AddViewListItems()
		{
			// Only this view's third argument carries the "Actions." prefix; the second view uses
			// ArchivedCalls keys instead.
			AddViewListItem("Call Record Archive", "CallRecordArchive.List", "Actions.CallRecordArchive.LIST", "CallRecordArchive", DoSecurityLimits("Call Record Archive"), DoSearchGroup("Call Record Archive"));
			AddViewListItem("Call Record Archive List", "ArchivedCalls.List", "ArchivedCalls.LIST", "CallRecordArchiveList", DoSecurityLimits("Call Record Archive List"), DoSearchGroup("Call Record Archive List"));
		}
	} // end of class: ArchivedCalls
} // end of namespace: Unique.CAIRS.Menus
