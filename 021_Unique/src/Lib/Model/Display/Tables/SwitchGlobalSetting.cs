/*
 * Maps a SwitchGlobalSetting row keyed by SettingGUID. The row stores a setting type number, a
 * SwitchGUID and an initial value kept as text.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchGlobalSetting")]
    [PrimaryKey("SettingGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchGlobalSetting : CairsDBRecord<SwitchGlobalSetting>
    {
        /// <summary>
        /// Generating SettingGUID here gives each new setting a unique key, already marked
        /// modified, so a caller need not supply one; a loaded row's value replaces it through the
        /// setter.
        /// </summary>
        public SwitchGlobalSetting()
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

        private int _Setting_Type;
        [Column("Setting_Type")]
        public int Setting_Type
        {
            get { return _Setting_Type; }
            set { _Setting_Type = value; MarkColumnModified("Setting_Type"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Initial_Value is a string whatever Setting_Type is, so callers must convert it to a
        /// typed value themselves.
        /// </summary>
        private string _Initial_Value;
        [Column("Initial_Value")]
        public string Initial_Value
        {
            get { return _Initial_Value; }
            set { _Initial_Value = value; MarkColumnModified("Initial_Value"); }
        }
    }
}
