/*
 * Maps a ProfileActionAssoc row linking a profile GUID to an action key string, with separate
 * Enabled and Visible flags. Each setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileActionAssoc")]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileActionAssoc : CairsDBRecord<ProfileActionAssoc>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        /// <summary>
        /// ActionKey is free text with no check here, and null is accepted.
        /// </summary>
        private string _ActionKey;
        [Column("ActionKey")]
        public string ActionKey
        {
            get { return _ActionKey; }
            set { _ActionKey = value; MarkColumnModified("ActionKey"); }
        }

        /// <summary>
        /// Enabled and Visible are independent bools, so a row may be visible but disabled, or the
        /// reverse. Both start as false on a new instance.
        /// </summary>
        private bool _Enabled;
        [Column("Enabled")]
        public bool Enabled
        {
            get { return _Enabled; }
            set { _Enabled = value; MarkColumnModified("Enabled"); }
        }

        private bool _Visible;
        [Column("Visible")]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }
    }
}
