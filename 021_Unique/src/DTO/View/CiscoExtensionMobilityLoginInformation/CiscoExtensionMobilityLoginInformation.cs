using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using System.Xml.Serialization;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CiscoExtensionMobilityLoginInformation 
{
	/// <summary>
	/// Schema definition.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This DTO's table or view name.
		/// </summary>
		public const string TableOrViewName = "CiscoExtensionMobilityLoginInformation";
		/// <summary>
		/// Field name: SetName
		/// </summary>
		public const string FdSetName = "Set_Name";
		/// <summary>
		/// Field name: ProfileName
		/// </summary>
		public const string FdProfileName = "Profile_Name";
		/// <summary>
		/// Field name: SetIPAddress
		/// </summary>
		public const string FdSetIPAddress = "Set_IP_Address";
		/// <summary>
		/// Field name: CurrentLoggedInUser
		/// </summary>
		public const string FdCurrentLoggedInUser = "Current_Logged_In_User";
		/// <summary>
		/// Field name: LastLoggedInUser
		/// </summary>
		public const string FdLastLoggedInUser = "Last_Logged_In_User";
		/// <summary>
		/// Field name: LoginDate
		/// </summary>
		public const string FdLoginDate = "Login_Date";
		/// <summary>
		/// Field name: SetCiscoPhoneGuid
		/// </summary>
		public const string FdSetCiscoPhoneGuid = "SetCiscoPhoneGuid";
		/// <summary>
		/// Field name: ProfileCiscoPhoneGuid
		/// </summary>
		public const string FdProfileCiscoPhoneGuid = "ProfileCiscoPhoneGuid";
		/// <summary>
		/// Field name: SetStandardSetGuid
		/// </summary>
		public const string FdSetStandardSetGuid = "SetStandardSetGuid";
		/// <summary>
		/// Field name: ProfileStandardSetGuid
		/// </summary>
		public const string FdProfileStandardSetGuid = "ProfileStandardSetGuid";
		/// <summary>
		/// Field name: CurrentOwnerUserGuid
		/// </summary>
		public const string FdCurrentOwnerUserGuid = "CurrentOwnerUserGuid";
		/// <summary>
		/// Field name: LastOwnerUserGuid
		/// </summary>
		public const string FdLastOwnerUserGuid = "LastOwnerUserGuid";
	} // end of class SchemaDef
	/// <summary>
	/// Name of this DTO's table or view and its field names as string constants.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get name of this DTO's table or view.
		/// </summary>
		/// <returns>Name of this DTO's table or view.</returns>
		public string TableOrViewName()
		{
			// This must match SchemaDef.TableOrViewName in this namespace. Both are literals kept
			// by hand, and the SchemaDef constant is compiled into its callers.
			return "CiscoExtensionMobilityLoginInformation";
		}
		/// <summary>
		/// Get column name of SetName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SetName.</returns>
		public string FnSetName(bool includeTableName = false)
		{
			// This view mixes two spellings: the descriptive columns use underscores ("Set_Name",
			// "Login_Date"), while the Guid columns do not ("SetCiscoPhoneGuid"). Copy each name
			// from SchemaDef rather than deriving it from the method name.
			var SetName = "Set_Name";
			if (includeTableName)
			{
				// The prefix is unquoted; FnSetName(true) gives
				// "CiscoExtensionMobilityLoginInformation.Set_Name". If a query gives this view an
				// alias, the prefixed names no longer qualify it, so build the qualified name from
				// the alias instead.
				SetName = "CiscoExtensionMobilityLoginInformation." + SetName;
			}
			return SetName;
		}
		/// <summary>
		/// Get column name of ProfileName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of ProfileName.</returns>
		public string FnProfileName(bool includeTableName = false)
		{
			var ProfileName = "Profile_Name";
			if (includeTableName)
			{
				ProfileName = "CiscoExtensionMobilityLoginInformation." + ProfileName;
			}
			return ProfileName;
		}
		/// <summary>
		/// Get column name of SetIPAddress.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SetIPAddress.</returns>
		public string FnSetIPAddress(bool includeTableName = false)
		{
			var SetIPAddress = "Set_IP_Address";
			if (includeTableName)
			{
				SetIPAddress = "CiscoExtensionMobilityLoginInformation." + SetIPAddress;
			}
			return SetIPAddress;
		}
		/// <summary>
		/// Get column name of CurrentLoggedInUser.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CurrentLoggedInUser.</returns>
		public string FnCurrentLoggedInUser(bool includeTableName = false)
		{
			// The user columns use two wordings. The names are Current_Logged_In_User and
			// Last_Logged_In_User, while the Guid columns are CurrentOwnerUserGuid and
			// LastOwnerUserGuid. Searching for one wording will not find the other.
			var CurrentLoggedInUser = "Current_Logged_In_User";
			if (includeTableName)
			{
				CurrentLoggedInUser = "CiscoExtensionMobilityLoginInformation." + CurrentLoggedInUser;
			}
			return CurrentLoggedInUser;
		}
		/// <summary>
		/// Get column name of LastLoggedInUser.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of LastLoggedInUser.</returns>
		public string FnLastLoggedInUser(bool includeTableName = false)
		{
			var LastLoggedInUser = "Last_Logged_In_User";
			if (includeTableName)
			{
				LastLoggedInUser = "CiscoExtensionMobilityLoginInformation." + LastLoggedInUser;
			}
			return LastLoggedInUser;
		}
		/// <summary>
		/// Get column name of LoginDate.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of LoginDate.</returns>
		public string FnLoginDate(bool includeTableName = false)
		{
			var LoginDate = "Login_Date";
			if (includeTableName)
			{
				LoginDate = "CiscoExtensionMobilityLoginInformation." + LoginDate;
			}
			return LoginDate;
		}
		/// <summary>
		/// Get column name of SetCiscoPhoneGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SetCiscoPhoneGuid.</returns>
		public string FnSetCiscoPhoneGuid(bool includeTableName = false)
		{
			// Set and Profile columns come in pairs: SetCiscoPhoneGuid with ProfileCiscoPhoneGuid,
			// and SetStandardSetGuid with ProfileStandardSetGuid. They are distinct columns, so
			// calling the wrong method still builds valid SQL but filters on the other side of the
			// pair.
			var SetCiscoPhoneGuid = "SetCiscoPhoneGuid";
			if (includeTableName)
			{
				SetCiscoPhoneGuid = "CiscoExtensionMobilityLoginInformation." + SetCiscoPhoneGuid;
			}
			return SetCiscoPhoneGuid;
		}
		/// <summary>
		/// Get column name of ProfileCiscoPhoneGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of ProfileCiscoPhoneGuid.</returns>
		public string FnProfileCiscoPhoneGuid(bool includeTableName = false)
		{
			var ProfileCiscoPhoneGuid = "ProfileCiscoPhoneGuid";
			if (includeTableName)
			{
				ProfileCiscoPhoneGuid = "CiscoExtensionMobilityLoginInformation." + ProfileCiscoPhoneGuid;
			}
			return ProfileCiscoPhoneGuid;
		}
		/// <summary>
		/// Get column name of SetStandardSetGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SetStandardSetGuid.</returns>
		public string FnSetStandardSetGuid(bool includeTableName = false)
		{
			var SetStandardSetGuid = "SetStandardSetGuid";
			if (includeTableName)
			{
				SetStandardSetGuid = "CiscoExtensionMobilityLoginInformation." + SetStandardSetGuid;
			}
			return SetStandardSetGuid;
		}
		/// <summary>
		/// Get column name of ProfileStandardSetGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of ProfileStandardSetGuid.</returns>
		public string FnProfileStandardSetGuid(bool includeTableName = false)
		{
			var ProfileStandardSetGuid = "ProfileStandardSetGuid";
			if (includeTableName)
			{
				ProfileStandardSetGuid = "CiscoExtensionMobilityLoginInformation." + ProfileStandardSetGuid;
			}
			return ProfileStandardSetGuid;
		}
		/// <summary>
		/// Get column name of CurrentOwnerUserGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CurrentOwnerUserGuid.</returns>
		public string FnCurrentOwnerUserGuid(bool includeTableName = false)
		{
			var CurrentOwnerUserGuid = "CurrentOwnerUserGuid";
			if (includeTableName)
			{
				CurrentOwnerUserGuid = "CiscoExtensionMobilityLoginInformation." + CurrentOwnerUserGuid;
			}
			return CurrentOwnerUserGuid;
		}
		/// <summary>
		/// Get column name of LastOwnerUserGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of LastOwnerUserGuid.</returns>
		public string FnLastOwnerUserGuid(bool includeTableName = false)
		{
			var LastOwnerUserGuid = "LastOwnerUserGuid";
			if (includeTableName)
			{
				LastOwnerUserGuid = "CiscoExtensionMobilityLoginInformation." + LastOwnerUserGuid;
			}
			return LastOwnerUserGuid;
		}
	} // SchemaName class
} // end of namespace
