/*
 * Holds one table's name and its GUID and resolution-date column names as string constants, so
 * other code can refer to them instead of repeating literals.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingFundedProgramPartialTransferResolutionMain
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingFundedProgramPartialTransferResolutionMain";

        public const string FdGUID = "GUID";
        public const string FdResolutionDate = "Resolution_Date";
    }
}
