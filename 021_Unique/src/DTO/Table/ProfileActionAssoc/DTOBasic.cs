/*
 * Holds one ProfileActionAssoc row. Each property is mapped twice, once by the project's Column
 * attribute and once by NPoco's, and ExplicitColumns limits NPoco to the attributed properties.
 * The row's key is the pair ActionKey and ProfileGUID, not GUID.
 */
using System;
using Poco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.ProfileActionAssoc
{
    /// <summary>
    /// A Data Transaction Object that represents the database table/view ProfileActionAssoc
    /// </summary>
    [Serializable()]

    [TableOrView("ProfileActionAssoc")]
    [Poco.TableName("ProfileActionAssoc")]
    [Poco.PrimaryKey("ActionKey,ProfileGUID")]

    [Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID"), Poco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The key order in the NPoco attribute is ActionKey and then ProfileGUID, which is the
        /// reverse of the order the properties are declared in.
        /// </summary>
        [PrimaryKey, Column("ProfileGUID"), Poco.Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [PrimaryKey, Column("ActionKey"), Poco.Column("ActionKey")]
        public string ActionKey { get; set; }

        [Column("Enabled"), Poco.Column("Enabled")]
        public bool Enabled { get; set; }

        [Column("Visible"), Poco.Column("Visible")]
        public bool Visible { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but each field is a Guid, a bool or an immutable
        /// string, so changing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
