/*
 * Gives code the AuthorizationCodeDeleted table name and, for each of its twenty-one columns, a
 * method returning the column name either bare or prefixed with the table name and a dot.
 * Query.GetHelper passes this type to InstanceTableQuery. Every column method has the same shape:
 * start from the column literal, and only when includeTableName is true rebuild it as table, dot,
 * column.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{
	public class SchemaName
	{
		//
		//
		//-------------------------------------------#region Table Name-------------------------------------------
		//
		#region Table Name
		//
		public string TableOrViewName()
		{
			// Same text as SchemaDef.TableOrViewName, but returned from an instance method rather
			// than a constant.
			return "AuthorizationCodeDeleted";
		}
		//
		#endregion Table Name
		//
		//-------------------------------------------#endregion Table Name-------------------------------------------
		//
		//
		//-------------------------------------------#region Field Name Functions-------------------------------------------
		//
		#region Field Name Functions		
		//
		public string FnGUID( bool includeTableName = false )
		{

			var name = "GUID";
			// includeTableName defaults to false, so FnGUID() returns GUID and FnGUID(true)
			// returns AuthorizationCodeDeleted.GUID.
			if(includeTableName) {
				// The table name is a literal in every method, not a call to TableOrViewName, so a
				// rename means editing all twenty-two places here plus SchemaDef and the DTOBasic
				// attributes.
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnAuthorizationCode( bool includeTableName = false )
		{

			// Returns the database spelling Authorization_Code, not the property name
			// AuthorizationCode; the qualified form is
			// AuthorizationCodeDeleted.Authorization_Code.
			var name = "Authorization_Code";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnSwitchName( bool includeTableName = false )
		{

			var name = "Switch_Name";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnAccountNumber( bool includeTableName = false )
		{

			var name = "Account_Number";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnOrganization( bool includeTableName = false )
		{

			var name = "Organization";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnSubscriber( bool includeTableName = false )
		{

			var name = "Subscriber";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnClassOfServiceName( bool includeTableName = false )
		{

			var name = "Class_Of_Service_Name";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnClassOfRestrictionName( bool includeTableName = false )
		{

			var name = "Class_Of_Restriction_Name";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnClassOfService( bool includeTableName = false )
		{

			var name = "Class_Of_Service";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnClassOfRestriction( bool includeTableName = false )
		{

			var name = "Class_Of_Restriction";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMonthsBeforeReuse( bool includeTableName = false )
		{

			// The column holds a nullable int in DTOBasic; this method only supplies its name,
			// Months_Before_Reuse, and says nothing about its type.
			var name = "Months_Before_Reuse";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnExpirationDate( bool includeTableName = false )
		{

			// Example: FnExpirationDate(true) gives AuthorizationCodeDeleted.Expiration_Date; no
			// brackets or quotes are added around either part.
			var name = "Expiration_Date";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMiscellaneous1( bool includeTableName = false )
		{

			// The five Miscellaneous methods differ only in the digit: FnMiscellaneous1 returns
			// Miscellaneous_1, and so on up to FnMiscellaneous5 returning Miscellaneous_5.
			var name = "Miscellaneous_1";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMiscellaneous2( bool includeTableName = false )
		{

			var name = "Miscellaneous_2";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMiscellaneous3( bool includeTableName = false )
		{

			var name = "Miscellaneous_3";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMiscellaneous4( bool includeTableName = false )
		{

			var name = "Miscellaneous_4";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnMiscellaneous5( bool includeTableName = false )
		{

			var name = "Miscellaneous_5";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnSentToSwitch( bool includeTableName = false )
		{

			// Sent_To_Switch and Withdraw_From_Switch are the two nullable bool columns in
			// DTOBasic; their names follow the same underscore pattern.
			var name = "Sent_To_Switch";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnWithdrawFromSwitch( bool includeTableName = false )
		{

			var name = "Withdraw_From_Switch";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnUserName( bool includeTableName = false )
		{

			var name = "User_Name";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		public string FnDeleteDate( bool includeTableName = false )
		{

			// Delete_Date is the one date column here that DTOBasic holds as a non-nullable
			// DateTime.
			var name = "Delete_Date";
			if(includeTableName) {
				name = "AuthorizationCodeDeleted" + "." + name;
			}
			return name;
		}

		//
		#endregion Field Name Functions
		//
		//-------------------------------------------#endregion Field Name Functions---------------------------------------
		//


	}//end Class


}//end namespace
