/*
 * Maps one AvayaPhone row: the switch, port and standard set it references, an optional SIP user,
 * a Name, a group of nullable short settings, voicemail and primary extension text, and sync
 * tracking fields. The constructor draws a new GUID key. Every property setter writes its backing
 * field first and then calls MarkColumnModified with the column name given in its Column
 * attribute. The setters do no validation, so they accept and mark any value the type allows.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AvayaPhone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaPhone : CairsDBRecord<AvayaPhone>
    {
        /// <summary>
        /// Because the key is set through the property, a newly built phone already reports GUID as
        /// modified.
        /// </summary>
        public AvayaPhone()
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

        /// <summary>
        /// In this table the column is spelled SwitchGuid, not SwitchGUID as in the group and SIP
        /// user tables; the mapping uses the string in the Column attribute, not the property name.
        /// </summary>
        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }

        private System.Guid _PortGuid;
        [Column("PortGuid")]
        public System.Guid PortGuid
        {
            get { return _PortGuid; }
            set { _PortGuid = value; MarkColumnModified("PortGuid"); }
        }

        private System.Guid _StandardSetGuid;
        [Column("StandardSetGuid")]
        public System.Guid StandardSetGuid
        {
            get { return _StandardSetGuid; }
            set { _StandardSetGuid = value; MarkColumnModified("StandardSetGuid"); }
        }

        private System.Guid? _AvayaSipUserGuid;
        [Column("AvayaSipUserGuid")]
        public System.Guid? AvayaSipUserGuid
        {
            get { return _AvayaSipUserGuid; }
            set { _AvayaSipUserGuid = value; MarkColumnModified("AvayaSipUserGuid"); }
        }

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        /// <summary>
        /// A nullable short holds values from -32768 to 32767, and null stores a NULL column; a
        /// value such as 40000 does not fit and would need a wider type.
        /// </summary>
        private short? _Cos;
        [Column("Cos")]
        public short? Cos
        {
            get { return _Cos; }
            set { _Cos = value; MarkColumnModified("Cos"); }
        }

        private short? _Cor;
        [Column("Cor")]
        public short? Cor
        {
            get { return _Cor; }
            set { _Cor = value; MarkColumnModified("Cor"); }
        }

        private short? _Coverage_Path_1;
        [Column("Coverage_Path_1")]
        public short? Coverage_Path_1
        {
            get { return _Coverage_Path_1; }
            set { _Coverage_Path_1 = value; MarkColumnModified("Coverage_Path_1"); }
        }

        private short? _Coverage_Path_2;
        [Column("Coverage_Path_2")]
        public short? Coverage_Path_2
        {
            get { return _Coverage_Path_2; }
            set { _Coverage_Path_2 = value; MarkColumnModified("Coverage_Path_2"); }
        }

        private short? _BCC;
        [Column("BCC")]
        public short? BCC
        {
            get { return _BCC; }
            set { _BCC = value; MarkColumnModified("BCC"); }
        }

        private short? _TN;
        [Column("TN")]
        public short? TN
        {
            get { return _TN; }
            set { _TN = value; MarkColumnModified("TN"); }
        }

        private string _Voicemail;
        [Column("Voicemail")]
        public string Voicemail
        {
            get { return _Voicemail; }
            set { _Voicemail = value; MarkColumnModified("Voicemail"); }
        }

        /// <summary>
        /// Sync_Status and Sync_Date are set separately; assigning one neither changes nor marks
        /// the other.
        /// </summary>
        private string _Sync_Status;
        [Column("Sync_Status")]
        public string Sync_Status
        {
            get { return _Sync_Status; }
            set { _Sync_Status = value; MarkColumnModified("Sync_Status"); }
        }

        private System.DateTime? _Sync_Date;
        [Column("Sync_Date")]
        public System.DateTime? Sync_Date
        {
            get { return _Sync_Date; }
            set { _Sync_Date = value; MarkColumnModified("Sync_Date"); }
        }

        /// <summary>
        /// Kept as text, so an extension such as 0123 keeps its leading zero, which a numeric type
        /// would lose.
        /// </summary>
        private string _Primary_Extension;
        [Column("Primary_Extension")]
        public string Primary_Extension
        {
            get { return _Primary_Extension; }
            set { _Primary_Extension = value; MarkColumnModified("Primary_Extension"); }
        }
    }
}
