/*
 * Names the MenuSettingsByUser table and its eight columns: GUID, UserGUID, two menu selection
 * columns and four Show or Collapse columns. Fields lists them in column order, and Field holds
 * each as a constant.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MenuSettingsByUser
            {
                public static readonly string[] Fields = { "GUID", "UserGUID", "SystemMenusSelected", "FavoriteMenusSelected", "ShowMenuButtons", "ShowDark", "ShowModern", "CollapseMenus"
                            };
                public const string TableName = "MenuSettingsByUser";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string UserGUID = "UserGUID";
                    /// <summary>
                    /// SystemMenusSelected and FavoriteMenusSelected are separate columns at
                    /// indexes 2 and 3. ShowMenuButtons, ShowDark, ShowModern and CollapseMenus
                    /// follow at indexes 4 to 7.
                    /// </summary>
                    public const string SystemMenusSelected = "SystemMenusSelected";
                    public const string FavoriteMenusSelected = "FavoriteMenusSelected";
                    public const string ShowMenuButtons = "ShowMenuButtons";
                    public const string ShowDark = "ShowDark";
                    public const string ShowModern = "ShowModern";
                    public const string CollapseMenus = "CollapseMenus";

                }
            }
        }
    }
}
