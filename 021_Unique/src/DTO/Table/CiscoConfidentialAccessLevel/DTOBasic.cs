/*
 * Maps one CiscoConfidentialAccessLevel row keyed by GUID; ExplicitColumns means NPoco reads and
 * writes only the four Column-tagged properties, and both attribute sets must name the same
 * columns.
 */
using System;

using Unique.CoreBase.DTO;


using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoConfidentialAccessLevel
{
    [Serializable]
    [TableOrView(@"CiscoConfidentialAccessLevel")]
    [Lib.NPoco.TableName(@"CiscoConfidentialAccessLevel")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(@"GUID")]
        [Lib.NPoco.Column(@"GUID")]
        public System.Guid GUID { get; set; }
        
        [Column(@"SwitchGUID")]
        [Lib.NPoco.Column(@"SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }
        
        /// <summary>
        /// CAL_Enum is held as a 16-bit signed integer, so stored values must fit between -32768
        /// and 32767.
        /// </summary>
        [Column(@"CAL_Enum")]
        [Lib.NPoco.Column(@"CAL_Enum")]
        public System.Int16 CALEnum { get; set; }
        
        [Column(@"Confidential_Access_Level")]
        [Lib.NPoco.Column(@"Confidential_Access_Level")]
        public string ConfidentialAccessLevel { get; set; }

        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }
}
