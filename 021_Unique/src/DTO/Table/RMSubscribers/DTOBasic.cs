/*
 * Maps one RMSubscribers row to three Guid properties, with table and column names written as
 * literals in paired attributes, and offers a shallow Copy.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.RMSubscribers
{
    /// <summary>
    /// With ExplicitColumns, only properties marked NPoco.Column are mapped.
    /// </summary>
    [TableOrView("RMSubscribers")]
	[NPoco.TableName("RMSubscribers")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("RMGuid")]
        [NPoco.Column("RMGuid")]
        public Guid RMGuid { get; set; }

        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public Guid SubscriberGUID { get; set; }

        /// <summary>
        /// Every field is a Guid value, so the MemberwiseClone copy is fully independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
