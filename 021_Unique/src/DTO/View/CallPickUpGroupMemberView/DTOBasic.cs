/*
 * Maps a row of CallPickUpGroupMemberView to an object. Each property has a Column attribute built
 * from SchemaDef and a matching NPoco Column literal. ExplicitColumns limits NPoco to those marked
 * properties.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.CallPickUpGroupMemberView
{
    [global::System.Serializable()]
    [TableOrView("CallPickUpGroupMemberView")]
    [Lib.NPoco.TableName("CallPickUpGroupMemberView")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column(SchemaDef.FdGUID)]
        [Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }
        [Column(SchemaDef.FdCallPickupGroupGUID)]
        [Lib.NPoco.Column("CallPickupGroupGUID")]
        public global::System.Guid CallPickupGroupGUID { get; set; }
        [Column(SchemaDef.FdDirectoryNumber)]
        [Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }
        /// <summary>
        /// Button_Number is a non-nullable byte here, whereas CallPickupGroupMemberDetail declares
        /// the same column as nullable.
        /// </summary>
        [Column(SchemaDef.FdButtonNumber)]
        [Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }
        [Column(SchemaDef.FdGroupName)]
        [Lib.NPoco.Column("Group_Name")]
        public string GroupName { get; set; }
        [Column(SchemaDef.FdCPUOptions)]
        [Lib.NPoco.Column("CPU_Options")]
        public string CPUOptions { get; set; }

        /// <summary>
        /// Shallow copy. All properties are value types or strings, so the copy can be edited
        /// independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
