using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrgTCOAssoc
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// Link table; SchemaName repeats each name literally, so keep both in step.
        /// </summary>
        public const string TableOrViewName = "OrgTCOAssoc"; public const string FdGUID = "GUID"; public const string FdOrgGUID = "OrgGUID"; public const string FdTCOGUID = "TCOGUID";
    }
}
