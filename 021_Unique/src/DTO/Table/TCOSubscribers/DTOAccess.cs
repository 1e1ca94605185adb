namespace Unique.DTO.Table.TCOSubscribers {


    /// <summary>
    /// Column names for this link table. They must equal the strings in the Column attributes of
    /// DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TCOSubscribers";

        public const string FdGUID = "GUID";
        public const string FdTCOGUID = "TCOGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
    }

    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TCOSubscribers"; }

        /// <summary>
        /// For example, FnGUID(true) returns "TCOSubscribers.GUID" for use where several tables in
        /// a query share a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	if ( includeTableName) {
				sTmp = "TCOSubscribers." + sTmp;
			}
			return sTmp;
        }

        public string FnTCOGUID(bool includeTableName = false)
        {
			string sTmp = "TCOGUID";
		 	if ( includeTableName) {
				sTmp = "TCOSubscribers." + sTmp;
			}
			return sTmp;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
			string sTmp = "SubscriberGUID";
		 	if ( includeTableName) {
				sTmp = "TCOSubscribers." + sTmp;
			}
			return sTmp;
        }

    }
}
