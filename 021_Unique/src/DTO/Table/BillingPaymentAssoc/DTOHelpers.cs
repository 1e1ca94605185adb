/*
 * Gives a field-by-field equality test for payment-association rows and a factory for this table's
 * generic query helper.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPaymentAssoc
{
    #region Supporting Classes

    public class Compare
    {
        /// <summary>
        /// Checks all seven columns in declaration order and stops at the first difference.
        /// DateTime == compares ticks only, so two equal times with different Kind still match. Two
        /// null TransactionIDs also match. A null argument throws.
        /// </summary>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Unique PK
            if ( first.GUID != second.GUID )
                return false;

            if ( first.TransactionID != second.TransactionID )
                return false;

            if ( first.BillingAccountGUID != second.BillingAccountGUID )
                return false;

            if ( first.BillingAccountFundingGUID != second.BillingAccountFundingGUID )
                return false;

            if ( first.BillingHistoryGUID != second.BillingHistoryGUID )
                return false;

            if ( first.Date != second.Date )
                return false;

            if ( first.TransactionSuccessful != second.TransactionSuccessful )
                return false;

            return true;
        }
    }

    public class Query :
        CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper typed on this namespace's DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }


    #endregion

}
