/*
 * Maps one CiscoAuthenticationMode row, an authentication mode name scoped to a switch through
 * SwitchGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAuthenticationMode")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAuthenticationMode : CairsDBRecord<CiscoAuthenticationMode>
    {
        /// <summary>
        /// New instances get a fresh Guid key through the setter, so an insert carries a key made
        /// by the client, as AutoIncrement = false requires.
        /// </summary>
        public CiscoAuthenticationMode()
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
        /// The caller sets this; the constructor leaves it unassigned.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Free text; the setter does no validation.
        /// </summary>
        private string _Authentication_Mode;
        [Column("Authentication_Mode")]
        public string Authentication_Mode
        {
            get { return _Authentication_Mode; }
            set { _Authentication_Mode = value; MarkColumnModified("Authentication_Mode"); }
        }
    }
}
