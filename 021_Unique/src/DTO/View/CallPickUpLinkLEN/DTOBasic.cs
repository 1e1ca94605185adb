/*
 * Maps a row of the CallPickUpLinkLEN view to an object: a call pickup name with its lowest link
 * LEN and switch key. Each property pairs a column attribute built from SchemaDef with a literal
 * NPoco one.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.CallPickUpLinkLEN
{
    [global::System.Serializable()]
    [TableOrView("CallPickUpLinkLEN")]
    [Lib.NPoco.TableName("CallPickUpLinkLEN")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column(SchemaDef.FdGUID)]
        [Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }
        [Column(SchemaDef.FdCallPickupName)]
        [Lib.NPoco.Column("Call_Pickup_Name")]
        public string CallPickupName { get; set; }
        /// <summary>
        /// Held as a string, so sorting these values in C# compares text, not numbers.
        /// </summary>
        [Column(SchemaDef.FdLowestLinkLEN)]
        [Lib.NPoco.Column("Lowest_Link_LEN")]
        public string LowestLinkLEN { get; set; }
        [Column(SchemaDef.FdSwitchGUID)]
        [Lib.NPoco.Column("SwitchGUID")]
        public global::System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// Shallow copy, still independent here because every property is a Guid or a string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
