using System;

namespace Unique.Framework.AutoNumber.Model
{
    /// <summary>
    /// What one generated number is built for: its auto-number component and the values the
    /// mask's field parts put into it.
    /// </summary>
    public class ParseArgs
    {
        public ParseArgs()
        {
        }

        public ParseArgs(Unique.DTO.Table.AutoNumberSchema.Component autoNumberType)
        {
            this.AutoNumberType = autoNumberType;
        }

        public Unique.DTO.Table.AutoNumberSchema.Component AutoNumberType { get; set; }

        /// <summary>
        /// The organization whose name the Org part shows; the generator looks the name up when
        /// OrgName is empty.
        /// </summary>
        public Guid? OrgGUID { get; set; }

        public string OrgName { get; set; }

        /// <summary>
        /// Text put before the number the mask builds.
        /// </summary>
        public string Prefix { get; set; }

        /// <summary>
        /// True leaves the random parts out of the number.
        /// </summary>
        public bool BypassRandomValue { get; set; }

        public Guid? EquipItemGUID { get; set; }

        public string EquipmentServiceName { get; set; }

        public string EquipmentSerialNumber { get; set; }

        public string EquipmentPropertyIdentifier { get; set; }
    }
}
