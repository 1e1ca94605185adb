/*
 * Maps a row of CallPickupGroupWithSiteAndSwitch to an object through paired SchemaDef and NPoco
 * column attributes. A row holds a call pickup group's name and description with the names and
 * keys of its site and switch.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.CallPickupGroupWithSiteAndSwitch
{
    [global::System.Serializable()]
    [TableOrView("CallPickupGroupWithSiteAndSwitch")]
    [Lib.NPoco.TableName("CallPickupGroupWithSiteAndSwitch")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column(SchemaDef.FdGUID)]
        [Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }
        [Column(SchemaDef.FdSwitchName)]
        [Lib.NPoco.Column("Switch_Name")]
        public string SwitchName { get; set; }
        [Column(SchemaDef.FdCallPickupName)]
        [Lib.NPoco.Column("Call_Pickup_Name")]
        public string CallPickupName { get; set; }
        [Column(SchemaDef.FdDescription)]
        [Lib.NPoco.Column("Description")]
        public string Description { get; set; }
        [Column(SchemaDef.FdSite)]
        [Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        /// <summary>
        /// SiteGUID is non-nullable here, while CallPickupGroupMemberDetail maps the same column
        /// name as nullable.
        /// </summary>
        [Column(SchemaDef.FdSiteGUID)]
        [Lib.NPoco.Column("SiteGUID")]
        public global::System.Guid SiteGUID { get; set; }
        [Column(SchemaDef.FdSwitchGUID)]
        [Lib.NPoco.Column("SwitchGUID")]
        public global::System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// Shallow copy that is independent in practice, since every property is a Guid or a
        /// string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
