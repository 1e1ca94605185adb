/*
 * Maps a SwitchRefresh row for one switch instance, identified by computer name, instance number
 * and SwitchGUID. The row also holds a refresh flag, two timestamps and the request GUID currently
 * executing. Every setter passes its column name to MarkColumnModified, even when the new value
 * equals the old one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The three-part key is declared with AutoIncrement off. With no constructor,
    /// Switch_Instance_Number defaults to 0 and Switch_Computer_Name to null, so both need values
    /// to tell rows apart.
    /// </summary>
    [Serializable]
    [TableName("SwitchRefresh")]
    [PrimaryKey("Switch_Computer_Name,Switch_Instance_Number,SwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRefresh : CairsDBRecord<SwitchRefresh>
    {
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Switch_Computer_Name;
        [Column("Switch_Computer_Name")]
        public string Switch_Computer_Name
        {
            get { return _Switch_Computer_Name; }
            set { _Switch_Computer_Name = value; MarkColumnModified("Switch_Computer_Name"); }
        }

        private int _Switch_Instance_Number;
        [Column("Switch_Instance_Number")]
        public int Switch_Instance_Number
        {
            get { return _Switch_Instance_Number; }
            set { _Switch_Instance_Number = value; MarkColumnModified("Switch_Instance_Number"); }
        }

        /// <summary>
        /// Needs_Refresh is nullable, so a null state is kept apart from false.
        /// </summary>
        private bool? _Needs_Refresh;
        [Column("Needs_Refresh")]
        public bool? Needs_Refresh
        {
            get { return _Needs_Refresh; }
            set { _Needs_Refresh = value; MarkColumnModified("Needs_Refresh"); }
        }

        /// <summary>
        /// Both timestamps are nullable and stay null until a time is assigned.
        /// </summary>
        private System.DateTime? _Last_Refresh_Time;
        [Column("Last_Refresh_Time")]
        public System.DateTime? Last_Refresh_Time
        {
            get { return _Last_Refresh_Time; }
            set { _Last_Refresh_Time = value; MarkColumnModified("Last_Refresh_Time"); }
        }

        private System.DateTime? _Last_Process_Check_Time;
        [Column("Last_Process_Check_Time")]
        public System.DateTime? Last_Process_Check_Time
        {
            get { return _Last_Process_Check_Time; }
            set { _Last_Process_Check_Time = value; MarkColumnModified("Last_Process_Check_Time"); }
        }

        /// <summary>
        /// RequestGUIDCurrentlyExecuting is null when no request GUID is stored for this switch.
        /// </summary>
        private System.Guid? _RequestGUIDCurrentlyExecuting;
        [Column("RequestGUIDCurrentlyExecuting")]
        public System.Guid? RequestGUIDCurrentlyExecuting
        {
            get { return _RequestGUIDCurrentlyExecuting; }
            set { _RequestGUIDCurrentlyExecuting = value; MarkColumnModified("RequestGUIDCurrentlyExecuting"); }
        }
    }
}
