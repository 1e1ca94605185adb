using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.PathUsage
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName repeats these names as literals; rename both together.
        /// </summary>
        public const string TableOrViewName = "PathUsage"; public const string FdGUID = "GUID"; public const string FdPathUsage = "Path_Usage";
    }
}
