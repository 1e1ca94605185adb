/*
 * Maps one CiscoCertificateOperation row, a certificate operation name scoped to a switch through
 * SwitchGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCertificateOperation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCertificateOperation : CairsDBRecord<CiscoCertificateOperation>
    {
        /// <summary>
        /// Each new instance gets its own Guid key here, because AutoIncrement = false tells NPoco
        /// that the database does not generate the key.
        /// </summary>
        public CiscoCertificateOperation()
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

        /// <summary>
        /// Plain text with no validation; the setter only stores it and marks the column modified.
        /// </summary>
        private string _Certificate_Operation;
        [Column("Certificate_Operation")]
        public string Certificate_Operation
        {
            get { return _Certificate_Operation; }
            set { _Certificate_Operation = value; MarkColumnModified("Certificate_Operation"); }
        }
    }
}
