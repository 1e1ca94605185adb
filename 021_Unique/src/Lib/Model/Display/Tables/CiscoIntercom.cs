/*
 * Maps one row of the CiscoIntercom table, linked to another record through StandardButtonGUID, to
 * a set of properties over private fields. Each setter stores its value and then hands the column
 * name to MarkColumnModified from CairsDBRecord, so the base class learns of every assignment in
 * the order properties are set. The constructor supplies the key, since the PrimaryKey attribute
 * turns auto-increment off. Text columns are plain strings with no length or format check here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoIntercom")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoIntercom : CairsDBRecord<CiscoIntercom>
    {
        public CiscoIntercom()
        {
            // Goes through the setter, so GUID is already marked modified when the constructor
            // returns.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _StandardButtonGUID;
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get { return _StandardButtonGUID; }
            set { _StandardButtonGUID = value; MarkColumnModified("StandardButtonGUID"); }
        }

        private string _Intercom_Number;
        [Column("Intercom_Number")]
        public string Intercom_Number
        {
            get { return _Intercom_Number; }
            set { _Intercom_Number = value; MarkColumnModified("Intercom_Number"); }
        }

        private string _Alerting_Name;
        [Column("Alerting_Name")]
        public string Alerting_Name
        {
            get { return _Alerting_Name; }
            set { _Alerting_Name = value; MarkColumnModified("Alerting_Name"); }
        }

        private string _ASCII_Alerting_Name;
        [Column("ASCII_Alerting_Name")]
        public string ASCII_Alerting_Name
        {
            get { return _ASCII_Alerting_Name; }
            set { _ASCII_Alerting_Name = value; MarkColumnModified("ASCII_Alerting_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Route_Partition;
        [Column("Route_Partition")]
        public string Route_Partition
        {
            get { return _Route_Partition; }
            set { _Route_Partition = value; MarkColumnModified("Route_Partition"); }
        }

        private string _Calling_Search_Space;
        [Column("Calling_Search_Space")]
        public string Calling_Search_Space
        {
            get { return _Calling_Search_Space; }
            set { _Calling_Search_Space = value; MarkColumnModified("Calling_Search_Space"); }
        }

        /// <summary>
        /// Optional link, where null means no presence group. StandardButtonGUID, by contrast, is a
        /// non-nullable Guid and always holds a value.
        /// </summary>
        private System.Guid? _PresenceGroupGuid;
        [Column("PresenceGroupGuid")]
        public System.Guid? PresenceGroupGuid
        {
            get { return _PresenceGroupGuid; }
            set { _PresenceGroupGuid = value; MarkColumnModified("PresenceGroupGuid"); }
        }

        /// <summary>
        /// byte? keeps null distinct from 0, and any stored value must fit in 0 to 255.
        /// </summary>
        private byte? _Auto_Answer;
        [Column("Auto_Answer")]
        public byte? Auto_Answer
        {
            get { return _Auto_Answer; }
            set { _Auto_Answer = value; MarkColumnModified("Auto_Answer"); }
        }

        /// <summary>
        /// An int over 255 must be cast to byte before assignment. An unchecked cast keeps only the
        /// low eight bits, so 300 would arrive as 44.
        /// </summary>
        private byte? _SwitchIndex;
        [Column("SwitchIndex")]
        public byte? SwitchIndex
        {
            get { return _SwitchIndex; }
            set { _SwitchIndex = value; MarkColumnModified("SwitchIndex"); }
        }

        /// <summary>
        /// A plain bool defaults to false, so a new intercom counts as assigned until this is set
        /// to true. The setter marks the column either way.
        /// </summary>
        private bool _Unassigned;
        [Column("Unassigned")]
        public bool Unassigned
        {
            get { return _Unassigned; }
            set { _Unassigned = value; MarkColumnModified("Unassigned"); }
        }
    }
}
