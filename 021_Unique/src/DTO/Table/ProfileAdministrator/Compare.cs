using Unique.CoreBase;

namespace Unique.DTO.Table.ProfileAdministrator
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
            // Both arguments must be non-null. The two key columns are the whole row, so a match
            // means the same link.
            if ( first.AdministratorProfileGUID     != second.AdministratorProfileGUID ) return false;
            if ( first.ProfileGUID                  != second.ProfileGUID ) return false;

            return true;
        }
    }
}
