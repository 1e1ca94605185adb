/*
 * Maps one CiscoButton row, which places a button number on a phone through CiscoPhoneGUID and
 * links it to a directory entry through CiscoDirectoryGUID. It also holds a line registration
 * status and an Unassigned flag.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoButton")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoButton : CairsDBRecord<CiscoButton>
    {
        /// <summary>
        /// Only GUID is set at construction, so the two link Guids and Button_Number stay
        /// unassigned until the caller sets them.
        /// </summary>
        public CiscoButton()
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
        /// A plain int, so a button number that was never set reads 0 rather than null.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private System.Guid _CiscoPhoneGUID;
        [Column("CiscoPhoneGUID")]
        public System.Guid CiscoPhoneGUID
        {
            get { return _CiscoPhoneGUID; }
            set { _CiscoPhoneGUID = value; MarkColumnModified("CiscoPhoneGUID"); }
        }

        private System.Guid _CiscoDirectoryGUID;
        [Column("CiscoDirectoryGUID")]
        public System.Guid CiscoDirectoryGUID
        {
            get { return _CiscoDirectoryGUID; }
            set { _CiscoDirectoryGUID = value; MarkColumnModified("CiscoDirectoryGUID"); }
        }

        /// <summary>
        /// Kept as free text; the setter accepts any string, including null.
        /// </summary>
        private string _Line_Registration_Status;
        [Column("Line_Registration_Status")]
        public string Line_Registration_Status
        {
            get { return _Line_Registration_Status; }
            set { _Line_Registration_Status = value; MarkColumnModified("Line_Registration_Status"); }
        }

        /// <summary>
        /// The same flag as in CiscoBlfDirectedCallPark; it is false on a new instance.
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
