using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrgLevel
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName repeats these names literally; rename both together.
        /// </summary>
        public const string TableOrViewName = "OrgLevel"; public const string FdGUID = "GUID"; public const string FdLevelNumber = "LevelNumber"; public const string FdLevelName = "LevelName";
    }
}
