using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.PasswordDictionary
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// The only column is also the key; SchemaName repeats it literally.
        /// </summary>
        public const string TableOrViewName = "PasswordDictionary"; public const string FdForbiddenWord = "Forbidden_Word";
    }
}
