/*
 * Maps one CALTETIXStationAuthorization row: a station GUID, a use flag, account and password
 * strings, an optional realm-or-domain GUID, two byte-coded settings and a config-file flag. The
 * key is declared non-auto-increment, so the constructor assigns a new GUID. Each setter records
 * its column through MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXStationAuthorization")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXStationAuthorization : CairsDBRecord<CALTETIXStationAuthorization>
    {
        public CALTETIXStationAuthorization()
        {
            // Going through the setter marks GUID as modified on every new instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CALTETIXStationGUID;
        [Column("CALTETIXStationGUID")]
        public System.Guid CALTETIXStationGUID
        {
            get { return _CALTETIXStationGUID; }
            set { _CALTETIXStationGUID = value; MarkColumnModified("CALTETIXStationGUID"); }
        }

        private bool _CALTETIX_Use_Authorization;
        [Column("CALTETIX_Use_Authorization")]
        public bool CALTETIX_Use_Authorization
        {
            get { return _CALTETIX_Use_Authorization; }
            set { _CALTETIX_Use_Authorization = value; MarkColumnModified("CALTETIX_Use_Authorization"); }
        }

        /// <summary>
        /// The account and password strings are held and marked like any other column, and the
        /// setters do not transform them.
        /// </summary>
        private string _CALTETIX_Authorization_Account;
        [Column("CALTETIX_Authorization_Account")]
        public string CALTETIX_Authorization_Account
        {
            get { return _CALTETIX_Authorization_Account; }
            set { _CALTETIX_Authorization_Account = value; MarkColumnModified("CALTETIX_Authorization_Account"); }
        }

        private string _CALTETIX_Authorization_Password;
        [Column("CALTETIX_Authorization_Password")]
        public string CALTETIX_Authorization_Password
        {
            get { return _CALTETIX_Authorization_Password; }
            set { _CALTETIX_Authorization_Password = value; MarkColumnModified("CALTETIX_Authorization_Password"); }
        }

        /// <summary>
        /// This is the only nullable Guid in the class, so it can hold null while
        /// CALTETIXStationGUID cannot.
        /// </summary>
        private System.Guid? _CALTETIXRealmOrDomainGUID;
        [Column("CALTETIXRealmOrDomainGUID")]
        public System.Guid? CALTETIXRealmOrDomainGUID
        {
            get { return _CALTETIXRealmOrDomainGUID; }
            set { _CALTETIXRealmOrDomainGUID = value; MarkColumnModified("CALTETIXRealmOrDomainGUID"); }
        }

        /// <summary>
        /// Byte columns hold 0 to 255, and the setter accepts any byte without checking which codes
        /// have meaning.
        /// </summary>
        private byte _CALTETIX_Authorization_Algorithm;
        [Column("CALTETIX_Authorization_Algorithm")]
        public byte CALTETIX_Authorization_Algorithm
        {
            get { return _CALTETIX_Authorization_Algorithm; }
            set { _CALTETIX_Authorization_Algorithm = value; MarkColumnModified("CALTETIX_Authorization_Algorithm"); }
        }

        private byte _CALTETIX_Authorization_Type;
        [Column("CALTETIX_Authorization_Type")]
        public byte CALTETIX_Authorization_Type
        {
            get { return _CALTETIX_Authorization_Type; }
            set { _CALTETIX_Authorization_Type = value; MarkColumnModified("CALTETIX_Authorization_Type"); }
        }

        /// <summary>
        /// A plain bool that this class does nothing with beyond storing it and marking its column.
        /// </summary>
        private bool _Save_To_Config_File;
        [Column("Save_To_Config_File")]
        public bool Save_To_Config_File
        {
            get { return _Save_To_Config_File; }
            set { _Save_To_Config_File = value; MarkColumnModified("Save_To_Config_File"); }
        }
    }
}
