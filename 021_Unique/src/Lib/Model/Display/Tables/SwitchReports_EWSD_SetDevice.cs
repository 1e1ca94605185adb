/*
 * Maps a SwitchReports_EWSD_SetDevice row for a SwitchGUID. The row holds a number, a port and a
 * set type, six optional GUID references split into a plain group and a Data-prefixed group, and a
 * run of string settings. The class declares no primary key and no constructor, so every field
 * starts at its type default: Guid.Empty for SwitchGUID and null for the rest. Each setter stores
 * the value and passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchReports_EWSD_SetDevice")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchReports_EWSD_SetDevice : CairsDBRecord<SwitchReports_EWSD_SetDevice>
    {
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Number and Port are strings, so values such as padded digits are stored exactly as
        /// given.
        /// </summary>
        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        /// <summary>
        /// SetType is free text; the class does not restrict it to a set of values.
        /// </summary>
        private string _SetType;
        [Column("SetType")]
        public string SetType
        {
            get { return _SetType; }
            set { _SetType = value; MarkColumnModified("SetType"); }
        }

        /// <summary>
        /// LineClassCodeGUID, LCCAccessGUID and LCCRestrictionGUID form a group of three optional
        /// references. Each is null when no GUID is stored.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        private System.Guid? _LCCAccessGUID;
        [Column("LCCAccessGUID")]
        public System.Guid? LCCAccessGUID
        {
            get { return _LCCAccessGUID; }
            set { _LCCAccessGUID = value; MarkColumnModified("LCCAccessGUID"); }
        }

        private System.Guid? _LCCRestrictionGUID;
        [Column("LCCRestrictionGUID")]
        public System.Guid? LCCRestrictionGUID
        {
            get { return _LCCRestrictionGUID; }
            set { _LCCRestrictionGUID = value; MarkColumnModified("LCCRestrictionGUID"); }
        }

        /// <summary>
        /// The Data-prefixed trio has the same three names as the group above but maps to separate
        /// columns. Setting one group leaves the other unchanged.
        /// </summary>
        private System.Guid? _DataLineClassCodeGUID;
        [Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID
        {
            get { return _DataLineClassCodeGUID; }
            set { _DataLineClassCodeGUID = value; MarkColumnModified("DataLineClassCodeGUID"); }
        }

        private System.Guid? _DataLCCAccessGUID;
        [Column("DataLCCAccessGUID")]
        public System.Guid? DataLCCAccessGUID
        {
            get { return _DataLCCAccessGUID; }
            set { _DataLCCAccessGUID = value; MarkColumnModified("DataLCCAccessGUID"); }
        }

        private System.Guid? _DataLCCRestrictionGUID;
        [Column("DataLCCRestrictionGUID")]
        public System.Guid? DataLCCRestrictionGUID
        {
            get { return _DataLCCRestrictionGUID; }
            set { _DataLCCRestrictionGUID = value; MarkColumnModified("DataLCCRestrictionGUID"); }
        }

        /// <summary>
        /// ButtonNumber and CallAppearanceNumber are strings rather than ints. No parsing or range
        /// check happens here, and an empty string stays distinct from null.
        /// </summary>
        private string _ButtonNumber;
        [Column("ButtonNumber")]
        public string ButtonNumber
        {
            get { return _ButtonNumber; }
            set { _ButtonNumber = value; MarkColumnModified("ButtonNumber"); }
        }

        private string _CallAppearanceNumber;
        [Column("CallAppearanceNumber")]
        public string CallAppearanceNumber
        {
            get { return _CallAppearanceNumber; }
            set { _CallAppearanceNumber = value; MarkColumnModified("CallAppearanceNumber"); }
        }

        /// <summary>
        /// FeatureKeyMap holds its whole value in one string column, and this class does not
        /// interpret any structure inside it.
        /// </summary>
        private string _FeatureKeyMap;
        [Column("FeatureKeyMap")]
        public string FeatureKeyMap
        {
            get { return _FeatureKeyMap; }
            set { _FeatureKeyMap = value; MarkColumnModified("FeatureKeyMap"); }
        }

        /// <summary>
        /// RAX, RingType, OPTIONS and CXGRP are mapped under the exact spellings in their Column
        /// strings. Those strings, not the property names, decide the database column.
        /// </summary>
        private string _RAX;
        [Column("RAX")]
        public string RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }

        private string _RingType;
        [Column("RingType")]
        public string RingType
        {
            get { return _RingType; }
            set { _RingType = value; MarkColumnModified("RingType"); }
        }

        private string _OPTIONS;
        [Column("OPTIONS")]
        public string OPTIONS
        {
            get { return _OPTIONS; }
            set { _OPTIONS = value; MarkColumnModified("OPTIONS"); }
        }

        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        /// <summary>
        /// CallPickUpGroup and IntercomGroup are plain strings, and this class enforces no link
        /// from them to other rows.
        /// </summary>
        private string _CallPickUpGroup;
        [Column("CallPickUpGroup")]
        public string CallPickUpGroup
        {
            get { return _CallPickUpGroup; }
            set { _CallPickUpGroup = value; MarkColumnModified("CallPickUpGroup"); }
        }

        private string _IntercomGroup;
        [Column("IntercomGroup")]
        public string IntercomGroup
        {
            get { return _IntercomGroup; }
            set { _IntercomGroup = value; MarkColumnModified("IntercomGroup"); }
        }
    }
}
