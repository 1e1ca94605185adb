/*
 * Holds one Profile_Main row. Each property is mapped both by the project's Column attribute and
 * by NPoco's, and only the attributed properties map. Rows are keyed by Profile_Name, not GUID.
 */
using System;
using Poco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.ProfileMain
{
    /// <summary>
    /// A Data Transaction Object that represents the database table/view Profile_Main
    /// </summary>
    [Serializable()]

    [TableOrView("Profile_Main")]
    [Poco.TableName("Profile_Main")]
    [Poco.PrimaryKey("Profile_Name")]

    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID"), Poco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Profile_Name is the only key column, so two rows with the same name count as one record
        /// to NPoco even if their GUIDs differ.
        /// </summary>
        [PrimaryKey, Column("Profile_Name"), Poco.Column("Profile_Name")]
        public string ProfileName { get; set; }

        [Column("Description"), Poco.Column("Description")]
        public string Description { get; set; }

        [Column("Limit_By_Ownership"), Poco.Column("Limit_By_Ownership")]
        public bool LimitByOwnership { get; set; }

        [Column("Disabled"), Poco.Column("Disabled")]
        public bool Disabled { get; set; }

        /// <summary>
        /// This is a shallow copy, but the Guid, bool and string fields make it fully independent
        /// of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
