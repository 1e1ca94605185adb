/*
 * Holds the GlobalSearchAuthorizationCode view name and its column names as string constants, so
 * other code can name columns without retyping the literals. The class has no state and no
 * methods, and every member is a compile-time constant.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchAuthorizationCode
{
    /// <summary>
    /// Each member is a const string, which C# copies into any calling assembly at compile time, so
    /// callers must be rebuilt before they see a changed value.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Name of the view that the Fd constants below belong to. It is joined with an Fd constant
        /// when a qualified name such as GlobalSearchAuthorizationCode.GUID is needed.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchAuthorizationCode";
        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        /// <summary>
        /// SwitchCOSGuid and SwitchCORGuid end in Guid rather than GUID, so copy these strings
        /// exactly instead of following the other key names.
        /// </summary>
        public const string FdSwitchCOSGuid = "SwitchCOSGuid";
        public const string FdSwitchCORGuid = "SwitchCORGuid";
        /// <summary>
        /// The column strings keep underscores between words that the constant names drop, so
        /// PrimarySearchField_Authorization_Code is reached through
        /// FdPrimarySearchFieldAuthorizationCode.
        /// </summary>
        public const string FdPrimarySearchFieldAuthorizationCode = "PrimarySearchField_Authorization_Code";
        public const string FdSecondarySearchFieldMonthsBeforeReuse = "SecondarySearchField_Months_Before_Reuse";
        /// <summary>
        /// The only DateSearchField column in this view; every other search column is a Primary or
        /// Secondary one.
        /// </summary>
        public const string FdDateSearchFieldExpirationDate = "DateSearchField_Expiration_Date";
        public const string FdSecondarySearchFieldMiscellaneous1 = "SecondarySearchField_Miscellaneous_1";
        public const string FdSecondarySearchFieldMiscellaneous2 = "SecondarySearchField_Miscellaneous_2";
        public const string FdSecondarySearchFieldMiscellaneous3 = "SecondarySearchField_Miscellaneous_3";
        public const string FdSecondarySearchFieldMiscellaneous4 = "SecondarySearchField_Miscellaneous_4";
        public const string FdSecondarySearchFieldMiscellaneous5 = "SecondarySearchField_Miscellaneous_5";
        public const string FdSecondarySearchFieldSwitchName = "SecondarySearchField_Switch_Name";
        public const string FdSecondarySearchFieldAccountNumber = "SecondarySearchField_Account_Number";
        public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";
        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";
        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";
        public const string FdSecondarySearchFieldClassOfServiceName = "SecondarySearchField_Class_Of_Service_Name";
        public const string FdSecondarySearchFieldClassOfRestrictionName = "SecondarySearchField_Class_Of_Restriction_Name";
        public const string FdSecondarySearchFieldClassOfService = "SecondarySearchField_Class_Of_Service";
        public const string FdSecondarySearchFieldClassOfRestriction = "SecondarySearchField_Class_Of_Restriction";
    }
}
