namespace Unique.DTO.Table.TCOCustomerCodeAssoc {


    /// <summary>
    /// Column names for this link table. They must equal the Column attribute strings in DTOBasic,
    /// or generated queries name unmapped columns.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TCOCustomerCodeAssoc";

        public const string FdGUID = "GUID";
        public const string FdTCOGUID = "TCOGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
    }

    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TCOCustomerCodeAssoc"; }

        /// <summary>
        /// For example, FnCustomerCodeGUID(true) returns "TCOCustomerCodeAssoc.CustomerCodeGUID".
        /// No quoting is applied.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	if ( includeTableName) {
				sTmp = "TCOCustomerCodeAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnTCOGUID(bool includeTableName = false)
        {
			string sTmp = "TCOGUID";
		 	if ( includeTableName) {
				sTmp = "TCOCustomerCodeAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
			string sTmp = "CustomerCodeGUID";
		 	if ( includeTableName) {
				sTmp = "TCOCustomerCodeAssoc." + sTmp;
			}
			return sTmp;
        }

    }
}
