/*
 * Maps one SwitchSoftwareLoad row, keyed by GUID, to a serializable object with a byte switch type
 * (0 to 255) and a software load string. NPoco's attributes and the project's reflection
 * attributes both name each column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSoftwareLoad
{
    [Serializable()]
    [Utilities.DTO.Reflection.TableOrView("SwitchSoftwareLoad")]
    [TableName("SwitchSoftwareLoad")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey()]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("Switch_Type")]
        [Column("Switch_Type")]
        public byte SwitchType { get; set; }
        [Utilities.DTO.Reflection.Column("Software_Load")]
        [Column("Software_Load")]
        public string SoftwareLoad { get; set; }

        /// <summary>
        /// Makes a shallow copy; SoftwareLoad is an immutable string, so setting a property on one
        /// copy leaves the other unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
