using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileFieldRequired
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
            // Both arguments must be non-null. VersionStamp is not compared, so two reads of one
            // row, taken before and after an update that kept every other value, still match.
            if ( first.GUID                         != second.GUID ) return false;
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            if ( first.TableName                    != second.TableName ) return false;
            if ( first.FieldName                    != second.FieldName ) return false;
            if ( first.Required                     != second.Required ) return false;

            return true;
        }
    }
}
