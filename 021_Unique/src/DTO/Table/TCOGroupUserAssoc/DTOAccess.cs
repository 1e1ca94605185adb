namespace Unique.DTO.Table.TCOGroupUserAssoc {


    /// <summary>
    /// Column names for this link table. They must stay equal to the Column attributes in DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TCOGroupUserAssoc";

        public const string FdGUID = "GUID";
        public const string FdTCOGUID = "TCOGUID";
        public const string FdUserGUID = "UserGUID";
    }

    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TCOGroupUserAssoc"; }

        /// <summary>
        /// For example, FnUserGUID(true) returns "TCOGroupUserAssoc.UserGUID", which is needed when
        /// a joined table also has a UserGUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	if ( includeTableName) {
				sTmp = "TCOGroupUserAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnTCOGUID(bool includeTableName = false)
        {
			string sTmp = "TCOGUID";
		 	if ( includeTableName) {
				sTmp = "TCOGroupUserAssoc." + sTmp;
			}
			return sTmp;
        }

        public string FnUserGUID(bool includeTableName = false)
        {
			string sTmp = "UserGUID";
		 	if ( includeTableName) {
				sTmp = "TCOGroupUserAssoc." + sTmp;
			}
			return sTmp;
        }

    }
}
