/*
 * Maps one CiscoCallingSearchSpace row: a calling search space name tied to a switch through
 * SwitchGUID and keyed by a Guid that the constructor creates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCallingSearchSpace")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCallingSearchSpace : CairsDBRecord<CiscoCallingSearchSpace>
    {
        /// <summary>
        /// Runs Guid.NewGuid through the setter, so the key is both set and marked modified before
        /// the caller touches anything else.
        /// </summary>
        public CiscoCallingSearchSpace()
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
        /// The setter does no checks and accepts any string, including null.
        /// </summary>
        private string _Calling_Search_Space;
        [Column("Calling_Search_Space")]
        public string Calling_Search_Space
        {
            get { return _Calling_Search_Space; }
            set { _Calling_Search_Space = value; MarkColumnModified("Calling_Search_Space"); }
        }
    }
}
