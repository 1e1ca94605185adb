/*
 * Maps a SwitchRequest row against a switch. It names the switch, user, script and process, and
 * holds a request date, a one-byte status, an optional start date, optional order and precursor
 * GUIDs, and a binary request key. A new instance gets its own random GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequest : CairsDBRecord<SwitchRequest>
    {
        /// <summary>
        /// Assigns the key through the setter, so "GUID" is passed to MarkColumnModified from
        /// construction. With AutoIncrement off, this value stays the key unless replaced.
        /// </summary>
        public SwitchRequest()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        private string _ProcessName;
        [Column("ProcessName")]
        public string ProcessName
        {
            get { return _ProcessName; }
            set { _ProcessName = value; MarkColumnModified("ProcessName"); }
        }

        /// <summary>
        /// RequestDate is non-nullable and starts at DateTime.MinValue. StartDate, by contrast, is
        /// nullable and stays null until set.
        /// </summary>
        private System.DateTime _RequestDate;
        [Column("RequestDate")]
        public System.DateTime RequestDate
        {
            get { return _RequestDate; }
            set { _RequestDate = value; MarkColumnModified("RequestDate"); }
        }

        /// <summary>
        /// Status is a byte, so it holds 0 to 255 and is 0 on a new instance.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.DateTime? _StartDate;
        [Column("StartDate")]
        public System.DateTime? StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; MarkColumnModified("StartDate"); }
        }

        /// <summary>
        /// PrecursorGUID is null when no precursor GUID is stored.
        /// </summary>
        private System.Guid? _PrecursorGUID;
        [Column("PrecursorGUID")]
        public System.Guid? PrecursorGUID
        {
            get { return _PrecursorGUID; }
            set { _PrecursorGUID = value; MarkColumnModified("PrecursorGUID"); }
        }

        /// <summary>
        /// The setter keeps the array reference itself. Altering its bytes afterwards does not call
        /// MarkColumnModified; only reassigning the property does.
        /// </summary>
        private byte[] _RequestKey;
        [Column("RequestKey")]
        public byte[] RequestKey
        {
            get { return _RequestKey; }
            set { _RequestKey = value; MarkColumnModified("RequestKey"); }
        }
    }
}
