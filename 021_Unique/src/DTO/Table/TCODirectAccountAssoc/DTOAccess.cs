namespace Unique.DTO.Table.TCODirectAccountAssoc {


    /// <summary>
    /// Column names for this link table. Each must equal the string in the matching Column
    /// attributes of DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TCODirectAccountAssoc";

        public const string FdGUID = "GUID";
        public const string FdTCOGUID = "TCOGUID";
        public const string FdAccountGUID = "AccountGUID";
    }

    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TCODirectAccountAssoc"; }

        /// <summary>
        /// For example, FnAccountGUID(true) returns "TCODirectAccountAssoc.AccountGUID". The name
        /// is not quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	if ( includeTableName) {
				sTmp = "TCODirectAccountAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnTCOGUID(bool includeTableName = false)
        {
			string sTmp = "TCOGUID";
		 	if ( includeTableName) {
				sTmp = "TCODirectAccountAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnAccountGUID(bool includeTableName = false)
        {
			string sTmp = "AccountGUID";
		 	if ( includeTableName) {
				sTmp = "TCODirectAccountAssoc." + sTmp;
			}
			return sTmp;
        }

    }
}
