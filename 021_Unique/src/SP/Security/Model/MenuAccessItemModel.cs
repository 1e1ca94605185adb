using System;

namespace Unique.SP.Security.Model
{
    /// <summary>
    /// One subscriber portal menu (SPMenuManagementGlobal) and whether the subscriber sees it
    /// (an SPMenuSecurity record for the menu key).
    /// </summary>
    [Serializable]
    public class MenuAccessItemModel
    {
        public string MenuKey { get; set; }
        public string MenuName { get; set; }
        public bool Visible { get; set; }
    }
}
