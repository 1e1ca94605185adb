/*
 * Compares two MenuSettingsByUser rows property by property and returns a query helper typed by
 * the row class and its name class.
 */
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MenuSettingsByUser
{
    public class Compare
    {
        /// <summary>
        /// Checks eight properties in order and returns false at the first one that differs, so
        /// true means every one of them matched. Passing null for either row throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.UserGUID != second.UserGUID) { return false; }
            if (first.SystemMenusSelected != second.SystemMenusSelected) { return false; }
            if (first.FavoriteMenusSelected != second.FavoriteMenusSelected) { return false; }
            if (first.ShowMenuButtons != second.ShowMenuButtons) { return false; }
            if (first.ShowDark != second.ShowDark) { return false; }
            if (first.ShowModern != second.ShowModern) { return false; }
            if (first.CollapseMenus != second.CollapseMenus) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
