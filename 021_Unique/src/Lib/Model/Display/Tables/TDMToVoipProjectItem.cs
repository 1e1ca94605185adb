/*
 * Maps the TDMToVoipProjectItems table, keyed on GUID, to two Guid references, a number string, a
 * byte status and six bool flags. The constructor assigns a new Guid key through its setter, which
 * marks the key column modified. Every other setter stores its value and then reports the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipProjectItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectItem : CairsDBRecord<TDMToVoipProjectItem>
    {
        /// <summary>
        /// The key is made here because the PrimaryKey attribute sets AutoIncrement to false.
        /// </summary>
        public TDMToVoipProjectItem()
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

        private System.Guid _ProjectGuid;
        /// <summary>
        /// ProjectGuid and SetMainGuid are plain Guid columns. No parent object is loaded or
        /// checked by this class.
        /// </summary>
        [Column("ProjectGuid")]
        public System.Guid ProjectGuid
        {
            get { return _ProjectGuid; }
            set { _ProjectGuid = value; MarkColumnModified("ProjectGuid"); }
        }

        private System.Guid _SetMainGuid;
        [Column("SetMainGuid")]
        public System.Guid SetMainGuid
        {
            get { return _SetMainGuid; }
            set { _SetMainGuid = value; MarkColumnModified("SetMainGuid"); }
        }

        private bool _Selected;
        /// <summary>
        /// This and the other bool columns start as false on a new instance.
        /// </summary>
        [Column("Selected")]
        public bool Selected
        {
            get { return _Selected; }
            set { _Selected = value; MarkColumnModified("Selected"); }
        }

        private string _VoIP_Number;
        [Column("VoIP_Number")]
        public string VoIP_Number
        {
            get { return _VoIP_Number; }
            set { _VoIP_Number = value; MarkColumnModified("VoIP_Number"); }
        }

        private byte _Conversion_Status;
        /// <summary>
        /// As a byte, this status holds only 0 to 255. Assigning an int needs an explicit cast, and
        /// a value such as 300 would wrap to 44 in an unchecked context.
        /// </summary>
        [Column("Conversion_Status")]
        public byte Conversion_Status
        {
            get { return _Conversion_Status; }
            set { _Conversion_Status = value; MarkColumnModified("Conversion_Status"); }
        }

        private bool _Convert_To_Existing_VoIP_Number;
        /// <summary>
        /// The four flags from here down are independent bools. The class does not enforce any
        /// combination among them or with Delete_TDM_Record.
        /// </summary>
        [Column("Convert_To_Existing_VoIP_Number")]
        public bool Convert_To_Existing_VoIP_Number
        {
            get { return _Convert_To_Existing_VoIP_Number; }
            set { _Convert_To_Existing_VoIP_Number = value; MarkColumnModified("Convert_To_Existing_VoIP_Number"); }
        }

        private bool _Copy_Facilities;
        [Column("Copy_Facilities")]
        public bool Copy_Facilities
        {
            get { return _Copy_Facilities; }
            set { _Copy_Facilities = value; MarkColumnModified("Copy_Facilities"); }
        }

        private bool _Copy_Accounting;
        [Column("Copy_Accounting")]
        public bool Copy_Accounting
        {
            get { return _Copy_Accounting; }
            set { _Copy_Accounting = value; MarkColumnModified("Copy_Accounting"); }
        }

        private bool _Move_Equipment;
        [Column("Move_Equipment")]
        public bool Move_Equipment
        {
            get { return _Move_Equipment; }
            set { _Move_Equipment = value; MarkColumnModified("Move_Equipment"); }
        }

        private bool _Delete_TDM_Record;
        [Column("Delete_TDM_Record")]
        public bool Delete_TDM_Record
        {
            get { return _Delete_TDM_Record; }
            set { _Delete_TDM_Record = value; MarkColumnModified("Delete_TDM_Record"); }
        }
    }
}
