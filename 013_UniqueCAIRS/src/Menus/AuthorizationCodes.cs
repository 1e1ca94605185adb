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
	/// This supplies the menu information for the AuthorizationCodes section of the CAIRS application
	/// </summary>
	public class AuthorizationCodes : MenuBase
	{
		public const string SharedMetaKey = "AuthorizationCodes";
		public const string SharedDbKey = "Authorization Codes";

		/// <summary>
		/// This entry appears under ConfiguredItem. AuthorizationCodesaccounting registers the same
		/// views under Accounting.
		/// </summary>
		public AuthorizationCodes()
			: base("Authorization Codes", "Authorization Codes")
		{
			this.PrimaryTableSchemaKey = "AuthorizationCode";
			Description = "Manage and assign authorization codes.";
			ControlKey = "Standard";
			ParentKey = "ConfiguredItem";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Authorization Code", "DisplayBasicMenuView.AuthorizationCode", "AuthorizationCodes.LIST", "AuthorizationCode", DoSecurityLimits("Authorization Code"), DoSearchGroup("Authorization Code"));
			// Deleted codes get a separate list definition instead of a search filter.
			AddViewListItem("Authorization Code Deleted", "AuthorizationCode.List.Deleted", "AuthorizationCodes.LIST.Deleted", "AuthorizationCodeDeleted", DoSecurityLimits("Authorization Code Deleted"), DoSearchGroup("Authorization Code Deleted"));
		}
	} // end of class: AuthorizationCodes
} // end of namespace: Unique.CAIRS.Menus
