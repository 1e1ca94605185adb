/*
 * Holds the AppearanceByUser table name and its three column names as string constants for
 * SchemaName and DTOBasic.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.AppearanceByUser
{
    public class SchemaDef
    {

        public const string TableOrViewName = "AppearanceByUser";

        
        #region FdFields
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdAppearance = "Appearance";
        #endregion
    }
}
