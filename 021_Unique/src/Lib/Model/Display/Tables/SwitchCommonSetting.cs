/*
 * Holds one row of SwitchCommonSetting: an integer setting type and its initial value as text,
 * keyed by SettingGUID rather than a column named GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchCommonSetting")]
    [PrimaryKey("SettingGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchCommonSetting : CairsDBRecord<SwitchCommonSetting>
    {
        /// <summary>
        /// The key property here is SettingGUID, and it is generated on construction because
        /// AutoIncrement is off.
        /// </summary>
        public SwitchCommonSetting()
        {
            SettingGUID = Guid.NewGuid();
        }

        private System.Guid _SettingGUID;
        [Column("SettingGUID")]
        public System.Guid SettingGUID
        {
            get { return _SettingGUID; }
            set { _SettingGUID = value; MarkColumnModified("SettingGUID"); }
        }

        /// <summary>
        /// Setting_Type is a plain int with no range check in this class. Initial_Value is kept as
        /// a string whatever the setting's type.
        /// </summary>
        private int _Setting_Type;
        [Column("Setting_Type")]
        public int Setting_Type
        {
            get { return _Setting_Type; }
            set { _Setting_Type = value; MarkColumnModified("Setting_Type"); }
        }

        private string _Initial_Value;
        [Column("Initial_Value")]
        public string Initial_Value
        {
            get { return _Initial_Value; }
            set { _Initial_Value = value; MarkColumnModified("Initial_Value"); }
        }
    }
}
