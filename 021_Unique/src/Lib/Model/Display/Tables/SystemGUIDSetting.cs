/*
 * Maps a SystemGUIDSetting row, which pairs a SettingKey string with an optional RelatedGUID under
 * a GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemGUIDSetting")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemGUIDSetting : CairsDBRecord<SystemGUIDSetting>
    {
        /// <summary>
        /// The GUID is assigned through the setter, so a new instance starts with GUID marked as
        /// modified.
        /// </summary>
        public SystemGUIDSetting()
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

        private string _SettingKey;
        [Column("SettingKey")]
        public string SettingKey
        {
            get { return _SettingKey; }
            set { _SettingKey = value; MarkColumnModified("SettingKey"); }
        }

        /// <summary>
        /// This is nullable, so the column can hold null. A new instance leaves it null until it is
        /// assigned.
        /// </summary>
        private System.Guid? _RelatedGUID;
        [Column("RelatedGUID")]
        public System.Guid? RelatedGUID
        {
            get { return _RelatedGUID; }
            set { _RelatedGUID = value; MarkColumnModified("RelatedGUID"); }
        }
    }
}
