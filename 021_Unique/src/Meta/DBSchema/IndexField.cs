/*
 * Represents one column of an index with an optional descending flag, created directly or parsed
 * from text.
 */
using System;

namespace Unique.Meta.DBSchema
{
    public class IndexField
    {
        public static IndexField NewStandard(string fieldName)
        {
            IndexField indexField = new IndexField();
            indexField.FieldName = fieldName;
            return indexField;
        }
        public static IndexField NewDescending(string fieldName)
        {
            IndexField indexField = new IndexField();
            indexField.FieldName = fieldName;
            indexField.IsDescending = true;
            return indexField;
        }

        public static IndexField NewParse(string fieldText)
        {
            // The suffix match is case-sensitive and includes the space. Name DESC gives Name
            // descending, while Name desc stays a standard field whose name is the whole text.
            if(fieldText.EndsWith(" DESC"))
            {
                // Drops five characters, the length of the space plus DESC.
                return NewDescending(fieldText.Substring(0, fieldText.Length - 5));
            }
            else
                return NewStandard(fieldText);
        }
        
        public string FieldName { get; set; }

        public bool IsDescending { get; set; }

        /// <summary>
        /// Writes the same DESC suffix that NewParse reads, so the text round-trips.
        /// </summary>
        public override string ToString()
        {
            if (IsDescending)
            {
                return FieldName + " DESC";
            }
            return FieldName;
        }
    }
}
