using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.PasswordDictionary
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        public String TableOrViewName()
        { return "PasswordDictionary"; }
        /// <summary>
        /// Returns "Forbidden_Word", or "PasswordDictionary.Forbidden_Word" when includeTableName
        /// is true.
        /// </summary>
        public String FnForbiddenWord(Boolean includeTableName = false)
        {
            string fieldNameResult = "Forbidden_Word";

            if (includeTableName)
            {
                fieldNameResult = "PasswordDictionary" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
