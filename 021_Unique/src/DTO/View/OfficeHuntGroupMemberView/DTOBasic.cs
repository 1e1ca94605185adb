/*
 * Holds one row of OfficeHuntGroupMemberView, with every property tagged by both the project's
 * Column attribute and NPoco's. ExplicitColumns makes NPoco map only properties that carry
 * NPoco.Column, so NPoco ignores a new property that lacks that tag.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OfficeHuntGroupMemberView
{
    /// <summary>
    /// DC to match the table OfficeHuntGroupMemberView
    /// </summary>
    [Serializable]
    [TableOrView("OfficeHuntGroupMemberView"), NPoco.TableName("OfficeHuntGroupMemberView")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Column("OfficeHuntGroupGUID")]
        [NPoco.Column("OfficeHuntGroupGUID")]
        public System.Guid OfficeHuntGroupGUID { get; set; }

        [Column("NumberDirectoryLineGUID")]
        [NPoco.Column("NumberDirectoryLineGUID")]
        public System.Guid NumberDirectoryLineGUID { get; set; }

        [Column("ForwardNumberDirectoryLineGUID")]
        [NPoco.Column("ForwardNumberDirectoryLineGUID")]
        public System.Guid ForwardNumberDirectoryLineGUID { get; set; }

        /// <summary>
        /// Position is a plain int, so a new instance holds 0 until it is set.
        /// </summary>
        [Column("Position")]
        [NPoco.Column("Position")]
        public int Position { get; set; }

        [Column("Number")]
        [NPoco.Column("Number")]
        public string Number { get; set; }

        [Column("Forward_Number")]
        [NPoco.Column("Forward_Number")]
        public string ForwardNumber { get; set; }

        /// <summary>
        /// MemberwiseClone is shallow, but every field here is a Guid, an int or an immutable
        /// string, so the copy shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
