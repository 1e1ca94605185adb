using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileMenuAssoc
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
            // GUID is compared even though it is outside the key, so rows with the same key but
            // different GUIDs do not match.
            if ( first.GUID                         != second.GUID ) return false;
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;
            if ( first.SystemID                     != second.SystemID ) return false;
            // String comparison is ordinal and case-sensitive, and two null keys count as equal.
            if ( first.MenuKey                      != second.MenuKey ) return false;
            if ( first.Enabled                      != second.Enabled ) return false;
            if ( first.Visible                      != second.Visible ) return false;

            return true;
        }
    }
}
