/*
 * Supplies the TCOMain table and column names in two forms: SchemaDef as compile-time constants,
 * and SchemaName as instance methods that can prefix the table name so a column can be qualified
 * when several tables appear in one statement. Many column names carry underscores that the
 * matching DTOBasic properties drop, so these strings, not the property names, are what reach the
 * database. Neither class holds state, and each method returns a string built from literals.
 */
namespace Unique.DTO.Table.TCOMain {


    /// <summary>
    /// Const values are built into compiled callers, so renaming a column here takes a rebuild of
    /// every assembly that reads them.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TCOMain";

        public const string FdGUID = "GUID";
        public const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
        public const string FdJobTitle = "Job_Title";
        public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";
        public const string FdControlNumberQtyRequested = "Control_Number_Qty_Requested";
        public const string FdLimitByOrganization = "Limit_By_Organization";
        public const string FdLimitBillingDetailByOrganization = "Limit_Billing_Detail_By_Organization";
        public const string FdLimitByAccount = "Limit_By_Account";
        public const string FdVIPTCO = "VIP_TCO";
        public const string FdLimitByCustomerCode = "Limit_By_CustomerCode";
    }

    /// <summary>
    /// Exposes the same names as SchemaDef through methods, so the type can be supplied as a
    /// generic argument, as Query.GetHelper does with InstanceTableQuery.
    /// </summary>
    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TCOMain"; }

        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	// With includeTableName true the result is "TCOMain.GUID"; otherwise the bare "GUID"
		 	// comes back.
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnTelephoneControlOfficerGroup(bool includeTableName = false)
        {
			string sTmp = "Telephone_Control_Officer_Group";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        /// <summary>
        /// Example: FnJobTitle() gives "Job_Title" and FnJobTitle(true) gives "TCOMain.Job_Title";
        /// no quoting or bracketing is added.
        /// </summary>
        public string FnJobTitle(bool includeTableName = false)
        {
			string sTmp = "Job_Title";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnCommandingOfficerGUID(bool includeTableName = false)
        {
			string sTmp = "CommandingOfficerGUID";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnControlNumberQtyRequested(bool includeTableName = false)
        {
			string sTmp = "Control_Number_Qty_Requested";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnLimitByOrganization(bool includeTableName = false)
        {
			string sTmp = "Limit_By_Organization";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnLimitBillingDetailByOrganization(bool includeTableName = false)
        {
			string sTmp = "Limit_Billing_Detail_By_Organization";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnLimitByAccount(bool includeTableName = false)
        {
			string sTmp = "Limit_By_Account";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        public string FnVIPTCO(bool includeTableName = false)
        {
			string sTmp = "VIP_TCO";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

        /// <summary>
        /// Keeps the underscore before CustomerCode, exactly as SchemaDef.FdLimitByCustomerCode
        /// spells it.
        /// </summary>
        public string FnLimitByCustomerCode(bool includeTableName = false)
        {
			string sTmp = "Limit_By_CustomerCode";
		 	if ( includeTableName) {
				sTmp = "TCOMain." + sTmp;
			}
			return sTmp;
        }

    }
}
