/*
 * Names the menu customization table and its six columns, held as the ordered Fields array and as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MenuCustomization
            {
                public static readonly string[] Fields = { "GUID", "MenuKey", "Custom_Menu_Name", "Custom_Menu_Help", "Visible", "DefaultValue" };
                /// <summary>
                /// The value "System_Menu_Customization" differs from the class name, so the class
                /// name cannot stand in for it.
                /// </summary>
                public const string TableName = "System_Menu_Customization";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string MenuKey = "MenuKey";
                    public const string Custom_Menu_Name = "Custom_Menu_Name";
                    public const string Custom_Menu_Help = "Custom_Menu_Help";
                    public const string Visible = "Visible";
                    /// <summary>
                    /// DefaultValue is spelled as in ImportFieldAssoc.
                    /// </summary>
                    public const string DefaultValue = "DefaultValue";

                }
            }
        }
    }
}
