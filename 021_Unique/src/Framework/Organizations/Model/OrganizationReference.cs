using System;

namespace Unique.Framework.Organizations.Model
{
    /// <summary>
    /// An organization as a number or a caption names it: its record and its name as Value.
    /// </summary>
    [Serializable]
    public class OrganizationReference
    {
        public Guid? GUID { get; set; }

        public string Value { get; set; }
    }
}
