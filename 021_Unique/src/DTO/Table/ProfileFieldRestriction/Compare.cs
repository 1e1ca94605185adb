using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileFieldRestriction
{
    /// <summary>
    /// This class is used to compare two instances of "DTOBasic"
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Determines whether this instance of "DTOBasic" matches another "DTOBasic" instance.
        /// </summary>
        /// <param name="first">The first instance of "DTOBasic"</param>
        /// <param name="second">The second instance of "DTOBasic"</param>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Both arguments must be non-null. The first three checks cover the full key and the
            // rest compare the four flags, so a match means the same restrictions for the same
            // field.
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            // Table and field names compare ordinally and case-sensitively.
            if ( first.TableName                    != second.TableName ) return false;
            if ( first.FieldName                    != second.FieldName ) return false;
            if ( first.RestrictGlobalChanging       != second.RestrictGlobalChanging ) return false;
            if ( first.RestrictOrderChanging        != second.RestrictOrderChanging ) return false;
            if ( first.RestrictOrderViewing         != second.RestrictOrderViewing ) return false;
            if ( first.RestrictReporting            != second.RestrictReporting ) return false;

            return true;
        }
    }
}
