/*
 * Maps the SwitchScriptCode table, which pairs a ScriptGUID key with a code body held as raw
 * bytes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptCode")]
    [PrimaryKey("ScriptGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptCode : CairsDBRecord<SwitchScriptCode>
    {
        /// <summary>
        /// The assignment goes through the property, so a new instance already has ScriptGUID
        /// marked modified. With AutoIncrement false, this generated value is the key unless
        /// replaced.
        /// </summary>
        public SwitchScriptCode()
        {
            ScriptGUID = Guid.NewGuid();
        }

        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given, so later changes to its bytes do not
        /// call MarkColumnModified.
        /// </summary>
        private byte[] _CodeBody;
        [Column("CodeBody")]
        public byte[] CodeBody
        {
            get { return _CodeBody; }
            set { _CodeBody = value; MarkColumnModified("CodeBody"); }
        }
    }
}
