using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileDisplayGroup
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
            // Both arguments must be non-null, and every column is compared. DisplayKey compares
            // by string value, case-sensitively, and two null keys count as equal.
            if ( first.GUID                         != second.GUID ) return false;
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            if ( first.DisplayKey                   != second.DisplayKey ) return false;
            if ( first.UseCustomDisplay             != second.UseCustomDisplay ) return false;

            return true;
        }
    }
}
