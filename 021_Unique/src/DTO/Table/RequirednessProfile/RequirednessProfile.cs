using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.RequirednessProfile
{
    /// <summary>
    /// A profile that a field's requiredness can be set for (ProfileFieldRequired.ProfileGUID):
    /// a row of Profile_Main, as the requiredness settings read it.
    /// </summary>
    [Serializable]
    [TableName("Profile_Main")]
    [PrimaryKey("Profile_Name", AutoIncrement = false)]
    [ExplicitColumns]
    public class RequirednessProfile
    {
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Profile_Name")]
        public string ProfileName { get; set; }

        [Column("Disabled")]
        public bool Disabled { get; set; }
    }
}
