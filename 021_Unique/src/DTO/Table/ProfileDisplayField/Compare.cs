using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileDisplayField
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
            // Both arguments must be non-null. Every column is compared, including position and
            // width.
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            if ( first.DisplayKey                   != second.DisplayKey ) return false;
            if ( first.TableName                    != second.TableName ) return false;
            if ( first.FieldName                    != second.FieldName ) return false;
            if ( first.ReadOnly                     != second.ReadOnly ) return false;
            if ( first.Visible                      != second.Visible ) return false;
            if ( first.Position                     != second.Position ) return false;
            // Nullable comparison is lifted: null equals null, and null never equals a value. An
            // unset width therefore does not match a width of 0.
            if ( first.ColumnWidth                  != second.ColumnWidth ) return false;
            if ( first.HiddenInSearch               != second.HiddenInSearch ) return false;

            return true;
        }
    }
}
