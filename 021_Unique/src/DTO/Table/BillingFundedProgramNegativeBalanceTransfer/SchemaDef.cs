/*
 * Holds the negative-balance-transfer table name and its column names as constants, which the
 * DTOBasic attributes read. SchemaName exposes them through methods that can qualify a column with
 * the table name. Qualifying joins the table, a dot and the column, so FnDateofTransfer(true)
 * returns "BillingFundedProgramNegativeBalanceTransfer.Date_of_Transfer" and FnDateofTransfer()
 * returns "Date_of_Transfer".
 */
using static Unique.Utilities.Extensions;

namespace Unique.DTO.Table.BillingFundedProgramNegativeBalanceTransfer {
    #region SchemaDef 
    public class SchemaDef {

        public const string TableOrViewName = "BillingFundedProgramNegativeBalanceTransfer";
        
        public const string FdGUID = "GUID";
        public const string FdDateofTransfer = "Date_of_Transfer";
        /// <summary>
        /// Unlike its neighbours, this column name has no underscores, so it matches the property
        /// name exactly.
        /// </summary>
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdTransferredCost = "Transferred_Cost";
        /// <summary>
        /// The property ForeignCurrencyTransferredCost maps to this column; because of the
        /// underscores, the two names cannot stand in for each other in query text.
        /// </summary>
        public const string FdForeignCurrencyTransferredCost = "Foreign_Currency_Transferred_Cost";
        public const string FdStatus = "Status";

    }
    #endregion SchemaDef 

    #region SchemaName
    public class SchemaName {

        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        
        /// <summary>
        /// Every Fn method below follows this pattern: the flag defaults to false, which gives the
        /// bare column name, and true adds the table name prefix.
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            string name = SchemaDef.FdGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnDateofTransfer(bool includeTableName=false) {
            string name = SchemaDef.FdDateofTransfer;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingAccountGUID(bool includeTableName=false) {
            string name = SchemaDef.FdBillingAccountGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnTransferredCost(bool includeTableName=false) {
            string name = SchemaDef.FdTransferredCost;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnForeignCurrencyTransferredCost(bool includeTableName=false) {
            string name = SchemaDef.FdForeignCurrencyTransferredCost;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnStatus(bool includeTableName=false) {
            string name = SchemaDef.FdStatus;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }

    }
    #endregion SchemaName
}
