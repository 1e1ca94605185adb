/*
 * Maps one row of the CALTETIXTelephonyArea table to an object using the NPoco-style attributes.
 * The GUID key is created in code, not by the database. Each property keeps its value in a private
 * field. Each setter then calls the base class's MarkColumnModified with the column name, so every
 * assignment is reported to CairsDBRecord, including the one the constructor makes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only properties marked [Column] are mapped, so a new property
    /// without that attribute is left out of reads and writes. AutoIncrement = false means the
    /// object supplies the GUID key; the database does not generate it on insert.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXTelephonyArea")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXTelephonyArea : CairsDBRecord<CALTETIXTelephonyArea>
    {
        /// <summary>
        /// Assigns a new random key through the property, so GUID is already marked modified on a
        /// new instance. Any value assigned later, such as one read from a row, replaces it.
        /// </summary>
        public CALTETIXTelephonyArea()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified must match the [Column] name exactly. The
            // column is marked on every assignment, even when the new value equals the old one,
            // because the setter does no comparison.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        /// <summary>
        /// Holds another record's key as a plain value. Nothing here checks or defaults it, so a
        /// new instance keeps the type's default until it is assigned.
        /// </summary>
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_Telephony_Area_Name;
        [Column("CALTETIX_Telephony_Area_Name")]
        public string CALTETIX_Telephony_Area_Name
        {
            get { return _CALTETIX_Telephony_Area_Name; }
            set { _CALTETIX_Telephony_Area_Name = value; MarkColumnModified("CALTETIX_Telephony_Area_Name"); }
        }

        private string _CALTETIX_Telephony_Area_Country_Code;
        /// <summary>
        /// The country code and area code are kept as strings, so leading zeros and any other
        /// characters pass through as given. Nothing here validates them.
        /// </summary>
        [Column("CALTETIX_Telephony_Area_Country_Code")]
        public string CALTETIX_Telephony_Area_Country_Code
        {
            get { return _CALTETIX_Telephony_Area_Country_Code; }
            set { _CALTETIX_Telephony_Area_Country_Code = value; MarkColumnModified("CALTETIX_Telephony_Area_Country_Code"); }
        }

        private string _CALTETIX_Telephony_Area_Area_Code;
        [Column("CALTETIX_Telephony_Area_Area_Code")]
        public string CALTETIX_Telephony_Area_Area_Code
        {
            get { return _CALTETIX_Telephony_Area_Area_Code; }
            set { _CALTETIX_Telephony_Area_Area_Code = value; MarkColumnModified("CALTETIX_Telephony_Area_Area_Code"); }
        }

        private string _CALTETIX_Telephony_Area_Pbx_Number;
        [Column("CALTETIX_Telephony_Area_Pbx_Number")]
        public string CALTETIX_Telephony_Area_Pbx_Number
        {
            get { return _CALTETIX_Telephony_Area_Pbx_Number; }
            set { _CALTETIX_Telephony_Area_Pbx_Number = value; MarkColumnModified("CALTETIX_Telephony_Area_Pbx_Number"); }
        }

        private string _CALTETIX_Telephony_Area_Default_PSTN_Service;
        [Column("CALTETIX_Telephony_Area_Default_PSTN_Service")]
        public string CALTETIX_Telephony_Area_Default_PSTN_Service
        {
            get { return _CALTETIX_Telephony_Area_Default_PSTN_Service; }
            set { _CALTETIX_Telephony_Area_Default_PSTN_Service = value; MarkColumnModified("CALTETIX_Telephony_Area_Default_PSTN_Service"); }
        }

        private bool _CALTETIX_Telephony_Area_Country_Default;
        /// <summary>
        /// These are non-nullable flags, so a missing value cannot be represented and a new
        /// instance reads false. This class applies no rule across rows, such as allowing only one
        /// default.
        /// </summary>
        [Column("CALTETIX_Telephony_Area_Country_Default")]
        public bool CALTETIX_Telephony_Area_Country_Default
        {
            get { return _CALTETIX_Telephony_Area_Country_Default; }
            set { _CALTETIX_Telephony_Area_Country_Default = value; MarkColumnModified("CALTETIX_Telephony_Area_Country_Default"); }
        }

        private bool _CALTETIX_Telephony_Area_System_Default;
        [Column("CALTETIX_Telephony_Area_System_Default")]
        public bool CALTETIX_Telephony_Area_System_Default
        {
            get { return _CALTETIX_Telephony_Area_System_Default; }
            set { _CALTETIX_Telephony_Area_System_Default = value; MarkColumnModified("CALTETIX_Telephony_Area_System_Default"); }
        }
    }
}
