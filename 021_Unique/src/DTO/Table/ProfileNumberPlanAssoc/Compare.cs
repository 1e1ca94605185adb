using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileNumberPlanAssoc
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
            // Both arguments must be non-null, or the first read throws. Every column is compared,
            // so a match means identical rows, not only equal keys.
            if ( first.GUID                         != second.GUID ) return false;
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            if ( first.NumberPlanGUID               != second.NumberPlanGUID ) return false;

            return true;
        }
    }
}
