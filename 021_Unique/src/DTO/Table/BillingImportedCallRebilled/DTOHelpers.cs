/*
 * Gives an equality test over both columns of a rebilled-call row and a factory for this table's
 * generic query helper.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingImportedCallRebilled
{
    #region Supporting Classes

    public class Compare
    {
        /// <summary>
        /// Guid == compares by value. A null argument throws NullReferenceException at the first
        /// check.
        /// </summary>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Unique PK
            if ( first.BillingPeriodImportedCallGUID != second.BillingPeriodImportedCallGUID )
                return false;

            if ( first.BillingRunGUID != second.BillingRunGUID )
                return false;

            return true;
        }
    }

    public class Query :
        CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }


    #endregion

}
