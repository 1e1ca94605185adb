using System;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// How one profile may use one action or menu key.
    /// </summary>
    [Serializable]
    public class ResourcePermission
    {
        public bool Enabled { get; set; }
        public bool Visible { get; set; }
    }
}
