/*
 * Declares a second Authorization Codes menu, placed under the Accounting parent, that registers
 * the same two authorization code views as the AuthorizationCodes menu. Its SharedDbKey and first
 * base argument add "(accounting)" to tell the two menus apart, while the second base argument
 * stays "Authorization Codes".
 */
using System.Collections.Generic;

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
	/// Summary description for AuthorizationCodesaccounting
	/// </summary>
	public class AuthorizationCodesaccounting : MenuBase
	{
		public const string SharedMetaKey = "AuthorizationCodesaccounting";
		public const string SharedDbKey = "Authorization Codes (accounting)";

		public AuthorizationCodesaccounting()
			: base("Authorization Codes (accounting)", "Authorization Codes")
		{
			this.PrimaryTableSchemaKey = "AuthorizationCode";
			Description = "Manage and assign authorization codes.";
			ControlKey = "Standard";
			ParentKey = "Accounting";
		}

		public override void AddViewListItems()
		{
			// Both entries match AuthorizationCodes argument for argument. A change to one view's
			// keys has to be made in both menus to keep them alike.
			AddViewListItem("Authorization Code", "DisplayBasicMenuView.AuthorizationCode", "AuthorizationCodes.LIST", "AuthorizationCode", DoSecurityLimits("Authorization Code"), DoSearchGroup("Authorization Code"));
			AddViewListItem("Authorization Code Deleted", "AuthorizationCode.List.Deleted", "AuthorizationCodes.LIST.Deleted", "AuthorizationCodeDeleted", DoSecurityLimits("Authorization Code Deleted"), DoSearchGroup("Authorization Code Deleted"));
		}
	}
} // end of namespace: Unique.CAIRS.Menus
