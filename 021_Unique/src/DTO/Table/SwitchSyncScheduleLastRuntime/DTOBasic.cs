/*
 * Maps one SwitchSyncScheduleLastRuntime row, which links a schedule GUID, a start time and a
 * history GUID, onto a serializable object read and written through NPoco's explicit column
 * mapping. It also implements IProcessMain, whose StartDate reads and writes the StartDateandTime
 * column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchSyncScheduleLastRuntime
{
    [Serializable]
    [TableOrView("SwitchSyncScheduleLastRuntime")]
        [Unique.Lib.NPoco.TableName("SwitchSyncScheduleLastRuntime")]
        [Unique.Lib.NPoco.PrimaryKey("GUID")]
        [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic :  IProcessMain, IDTOBase, GUIDField
    {
        #region Interface IDTOBase
        #pragma warning disable 1591
        /// <summary>
        /// This explicit implementation is visible only through IProcessMain and stores nothing
        /// itself, so setting StartDate changes the value saved to Start_Date_and_Time.
        /// </summary>
        System.DateTime IProcessMain.StartDate 
        {
            get
            {
                return StartDateandTime;
            }
            set
            {
                StartDateandTime = value;
            }
        }
        #pragma warning restore 1591
        #endregion Interface IDTOBase
        
        #region Fields
        [PrimaryKey]
        [Column("GUID")]        
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [Column("SwitchSyncScheduleGUID")]        
        [Unique.Lib.NPoco.Column("SwitchSyncScheduleGUID")]
        public System.Guid SwitchSyncScheduleGUID { get; set; }
        
        [Column("Start_Date_and_Time")]        
        [Unique.Lib.NPoco.Column("Start_Date_and_Time")]
        public System.DateTime StartDateandTime { get; set; }
        
        [Column("SwitchSyncHistoryGUID")]
        [Unique.Lib.NPoco.Column("SwitchSyncHistoryGUID")]
        public System.Guid SwitchSyncHistoryGUID { get; set; }

        #endregion Fields

        #region Custom Methods
        
        /// <summary>
        /// A shallow clone; all four properties are value types, so the copy is fully independent
        /// of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Custom Methods

    }
}
