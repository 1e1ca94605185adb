using System;
using Unique.CAIRS.API.ModelBase;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.Dropdown.Data
{
    /// <summary>
    /// Finds the key of a reference that an API model gives by its text only.
    /// </summary>
    public class LookupHelper
    {
        /// <summary>
        /// A field given by its text only gets the GUID of the row of tableName whose nameField equals
        /// that text. A field with a key, or with no text, is left as it is; text that names no row
        /// raises a UniqueException.
        /// </summary>
        public void GetFieldKey(KeyValueField field, string tableName, string nameField)
        {
            if (field == null || field.Key != Guid.Empty || string.IsNullOrEmpty(field.Value))
                return;

            Guid found = DatabaseCalls.GenericFetchFirst<Guid>(Sql.Builder.Append(
                "SELECT GUID FROM " + tableName + " WHERE " + nameField + " = @0", field.Value), false);
            if (found == Guid.Empty)
                throw new UniqueException(string.Format("No {0} has the {1} '{2}'.", tableName, nameField, field.Value));
            field.Key = found;
        }
    }
}
