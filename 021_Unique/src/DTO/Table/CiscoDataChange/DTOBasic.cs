/*
 * Maps one row of the Cisco_Data_Change table, whose name carries underscores unlike the
 * namespace; GUID is the key and ExplicitColumns restricts NPoco to the seven Column-tagged
 * properties.
 */
using System;

using Unique.CoreBase.DTO;


using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoDataChange
{
    [Serializable]
    [TableOrView(@"Cisco_Data_Change")]
    [Lib.NPoco.TableName(@"Cisco_Data_Change")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(@"GUID")]
        [Lib.NPoco.Column(@"GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// The column here is spelled SwitchGuid, not SwitchGUID as in the other tables, and the
        /// property follows that spelling.
        /// </summary>
        [Column(@"SwitchGuid")]
        [Lib.NPoco.Column(@"SwitchGuid")]
        public System.Guid SwitchGuid { get; set; }

        [Column(@"Last_Update_Date")]
        [Lib.NPoco.Column(@"Last_Update_Date")]
        public System.DateTime LastUpdateDate { get; set; }
        
        [Column(@"Queue_Id")]
        [Lib.NPoco.Column(@"Queue_Id")]
        public string QueueId { get; set; }
        
        [Column(@"First_Change_Id")]
        [Lib.NPoco.Column(@"First_Change_Id")]
        public string FirstChangeId { get; set; }
        
        [Column(@"Last_Change_Id")]
        [Lib.NPoco.Column(@"Last_Change_Id")]
        public string LastChangeId { get; set; }
        
        [Column(@"Next_Start_Change_Id")]
        [Lib.NPoco.Column(@"Next_Start_Change_Id")]
        public string NextStartChangeId { get; set; }

        /// <summary>
        /// Copy is shallow; DateTime, Guid and string values cannot be changed in place, so the
        /// clone is independent of the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }
}
