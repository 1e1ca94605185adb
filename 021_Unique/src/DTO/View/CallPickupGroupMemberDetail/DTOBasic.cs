/*
 * Maps a row of CallPickupGroupMemberDetail to an object. A row carries a call pickup name and
 * description together with a directory number, button, port, site and switch. Each property has
 * two column attributes that must name the same column: one through SchemaDef and one as a literal
 * read by NPoco. ExplicitColumns limits NPoco's mapping to those marked properties.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.CallPickupGroupMemberDetail
{
    [global::System.Serializable()]
    [TableOrView("CallPickupGroupMemberDetail")]
    [Lib.NPoco.TableName("CallPickupGroupMemberDetail")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column(SchemaDef.FdGUID)]
        [Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }
        [Column(SchemaDef.FdCallPickupName)]
        [Lib.NPoco.Column("Call_Pickup_Name")]
        public string CallPickupName { get; set; }
        [Column(SchemaDef.FdCallPickupDescription)]
        [Lib.NPoco.Column("Call_Pickup_Description")]
        public string CallPickupDescription { get; set; }
        [Column(SchemaDef.FdDirectoryNumber)]
        [Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }
        /// <summary>
        /// Button_Number is nullable here, so a NULL button number can be held.
        /// CallPickUpGroupMemberView maps the same column name as a plain byte.
        /// </summary>
        [Column(SchemaDef.FdButtonNumber)]
        [Lib.NPoco.Column("Button_Number")]
        public global::System.Nullable<byte> ButtonNumber { get; set; }
        [Column(SchemaDef.FdPortName)]
        [Lib.NPoco.Column("Port_Name")]
        public string PortName { get; set; }
        [Column(SchemaDef.FdCPUOptions)]
        [Lib.NPoco.Column("CPU_Options")]
        public string CPUOptions { get; set; }
        [Column(SchemaDef.FdSite)]
        [Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        [Column(SchemaDef.FdSwitchName)]
        [Lib.NPoco.Column("Switch_Name")]
        public string SwitchName { get; set; }
        /// <summary>
        /// SiteGUID can hold NULL, while SwitchGUID below cannot.
        /// </summary>
        [Column(SchemaDef.FdSiteGUID)]
        [Lib.NPoco.Column("SiteGUID")]
        public global::System.Nullable<global::System.Guid> SiteGUID { get; set; }
        [Column(SchemaDef.FdSwitchGUID)]
        [Lib.NPoco.Column("SwitchGUID")]
        public global::System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// Shallow copy. Every property is a value type or a string, so edits to the copy stay out
        /// of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
