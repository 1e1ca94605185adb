/*
 * Maps a row of the AvayaButton table: a button number on the phone given by AvayaPhoneGUID, with
 * an optional AvayaStandardButtonGUID reference and free-text ButtonDetails. The constructor
 * generates the GUID key, and each setter stores its value and then marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AvayaButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaButton : CairsDBRecord<AvayaButton>
    {
        public AvayaButton()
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
        /// A plain int that the setter never range-checks, so any value, including 0 or a negative
        /// number, is stored and marked.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private System.Guid _AvayaPhoneGUID;
        [Column("AvayaPhoneGUID")]
        public System.Guid AvayaPhoneGUID
        {
            get { return _AvayaPhoneGUID; }
            set { _AvayaPhoneGUID = value; MarkColumnModified("AvayaPhoneGUID"); }
        }

        /// <summary>
        /// Nullable, unlike AvayaPhoneGUID: a button can have no standard-button reference, and
        /// that is held as null.
        /// </summary>
        private System.Guid? _AvayaStandardButtonGUID;
        [Column("AvayaStandardButtonGUID")]
        public System.Guid? AvayaStandardButtonGUID
        {
            get { return _AvayaStandardButtonGUID; }
            set { _AvayaStandardButtonGUID = value; MarkColumnModified("AvayaStandardButtonGUID"); }
        }

        private string _ButtonDetails;
        [Column("ButtonDetails")]
        public string ButtonDetails
        {
            get { return _ButtonDetails; }
            set { _ButtonDetails = value; MarkColumnModified("ButtonDetails"); }
        }
    }
}
