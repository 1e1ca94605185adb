/*
 * Names the AuthorizationCodeDeleted table and its twenty-one columns as string constants that
 * match the column attributes on DTOBasic and the strings in SchemaName. Being const, each value
 * is compiled into the code that uses it, so callers must be rebuilt after a change.
 */
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{

	public class SchemaDef  
	{
        ///
        //-------------------------------------------#region Table Name-------------------------------------------
        ///
        public const string TableOrViewName = "AuthorizationCodeDeleted";
        ///
        //-------------------------------------------#endregion Table Name---------------------------------------
        ///
        //
        //
        ///
        //-------------------------------------------#region Field Names-------------------------------------------
        ///
        //
        public const string FdGUID                  = "GUID";
        /// <summary>
        /// Constant names drop underscores that the values keep: FdAuthorizationCode holds
        /// Authorization_Code, the spelling the database column uses.
        /// </summary>
        public const string FdAuthorizationCode     = "Authorization_Code";
        public const string FdSwitchName            = "Switch_Name";
        public const string FdAccountNumber         = "Account_Number";
        public const string FdOrganization          = "Organization";
        public const string FdSubscriber            = "Subscriber";
        public const string FdClassOfServiceName    = "Class_Of_Service_Name";
        public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";
        public const string FdClassOfService        = "Class_Of_Service";
        public const string FdClassOfRestriction    = "Class_Of_Restriction";
        public const string FdMonthsBeforeReuse     = "Months_Before_Reuse";
        /// <summary>
        /// ExpirationDate is nullable in DTOBasic while DeleteDate is not; these constants carry
        /// only names, not types or nullability.
        /// </summary>
        public const string FdExpirationDate        = "Expiration_Date";
        //
        public const string FdMiscellaneous1        = "Miscellaneous_1";
        /// <summary>
        /// The five Miscellaneous columns differ only by the trailing digit, written after an
        /// underscore in the value, for example Miscellaneous_2.
        /// </summary>
        public const string FdMiscellaneous2        = "Miscellaneous_2";
        public const string FdMiscellaneous3        = "Miscellaneous_3";
        public const string FdMiscellaneous4        = "Miscellaneous_4";
        public const string FdMiscellaneous5        = "Miscellaneous_5";
        public const string FdSentToSwitch          = "Sent_To_Switch";
        public const string FdWithdrawFromSwitch    = "Withdraw_From_Switch";
        public const string FdUserName              = "User_Name";
        public const string FdDeleteDate            = "Delete_Date";
        ///
        //-------------------------------------------#endregion Field Names---------------------------------------
        ///
	}//end class SchameDef

}//end namespace
