/*
 * Holds the AuthorizationCode table name and its column names as string constants, which
 * SchemaName reads to build plain or table-qualified column references for queries.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.AuthorizationCode
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaDef
{
    /// <summary>
    /// The same text appears in DTOBasic's table attributes and in SchemaName's literals, so a
    /// rename has to be made in each place. Because these are const, their values are compiled into
    /// every assembly that uses them, and changing one means rebuilding those assemblies.
    /// </summary>
    public const string TableOrViewName = "AuthorizationCode";
    public const string FdGUID = "GUID";
    /// <summary>
    /// Several database names use underscores where the C# property names do not, as here with
    /// Authorization_Code. Build SQL from these constants, not from property names.
    /// </summary>
    public const string FdAuthorizationCode = "Authorization_Code";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
    public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
    public const string FdSwitchCOSGuid = "SwitchCOSGuid";
    public const string FdSwitchCORGuid = "SwitchCORGuid";
    /// <summary>
    /// Backs the nullable int MonthsBeforeReuse in DTOBasic.
    /// </summary>
    public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
    public const string FdExpirationDate = "Expiration_Date";
    public const string FdMiscellaneous1 = "Miscellaneous_1";
    public const string FdMiscellaneous2 = "Miscellaneous_2";
    public const string FdMiscellaneous3 = "Miscellaneous_3";
    public const string FdMiscellaneous4 = "Miscellaneous_4";
    public const string FdMiscellaneous5 = "Miscellaneous_5";
    /// <summary>
    /// Backs the nullable bool SentToSwitch, so a NULL cell is possible.
    /// </summary>
    public const string FdSentToSwitch = "Sent_To_Switch";
    public const string FdWithdrawFromSwitch = "Withdraw_From_Switch";

}//SchemaDef


}//namespace
