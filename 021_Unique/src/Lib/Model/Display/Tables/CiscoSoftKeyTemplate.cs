/*
 * Maps a row of CiscoSoftKeyTemplate: a GUID key set to Guid.NewGuid() on construction, a
 * non-nullable SwitchGUID, and a Softkey_Template string. Every setter stores its value and then
 * marks its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoSoftKeyTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoSoftKeyTemplate : CairsDBRecord<CiscoSoftKeyTemplate>
    {
        public CiscoSoftKeyTemplate()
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
        /// Softkey_Template is held as plain text; this class does not resolve it to any other
        /// record or check its contents.
        /// </summary>
        private string _Softkey_Template;
        [Column("Softkey_Template")]
        public string Softkey_Template
        {
            get { return _Softkey_Template; }
            set { _Softkey_Template = value; MarkColumnModified("Softkey_Template"); }
        }
    }
}
