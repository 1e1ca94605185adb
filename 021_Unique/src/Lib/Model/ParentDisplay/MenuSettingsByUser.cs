/*
 * Subclasses Display.MenuSettingsByUser unchanged, re-declaring ExplicitColumns and DisplayModel
 * on it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class MenuSettingsByUser : Display.MenuSettingsByUser
    {

    }

}
