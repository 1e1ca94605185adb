/*
 * Declares the Bill Certification menu under AccountingReports. It registers no views of its own
 * and instead adds two child menus, one for certified bills and one for uncertified bills.
 */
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
	public class BillCertification : MenuBase
	{
		public const string SharedMetaKey = "BillCertification";
		public const string SharedDbKey = "Bill Certification";

		public BillCertification()
			: base("Bill Certification", "Bill Certification")
		{
			this.PrimaryTableSchemaKey = "";
			Description = "View Certified and Uncertified Bills report by billing period.";
			ControlKey = "Standard";
			ParentKey = "AccountingReports";
		}

		/// <summary>
		/// allows the addition of child list items
		/// </summary>
		public override void AddChildListItems()
		{
			// Children are added in this order, certified first and uncertified second.
			AddChildListItem(new CertifiedBillsFlatList());
			AddChildListItem(new UncertifiedBillsFlatList());
		}
	}
} // end of namespace: Unique.CAIRS.Menus
