/*
 * Maps rows from SwitchGlobalSettingsDetailed. These add a setting's category, name, description,
 * help and data type to the same columns SwitchGlobalSetting has. No primary key is declared here,
 * even though SettingGUID is the key of SwitchGlobalSetting, so this type names no key column
 * itself.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchGlobalSettingsDetailed")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchGlobalSettingsDetailed : CairsDBRecord<SwitchGlobalSettingsDetailed>
    {
        /// <summary>
        /// Setting_Category and Setting_Name are strings, so any grouping or lookup by them is done
        /// by text.
        /// </summary>
        private string _Setting_Category;
        [Column("Setting_Category")]
        public string Setting_Category
        {
            get { return _Setting_Category; }
            set { _Setting_Category = value; MarkColumnModified("Setting_Category"); }
        }

        private string _Setting_Name;
        [Column("Setting_Name")]
        public string Setting_Name
        {
            get { return _Setting_Name; }
            set { _Setting_Name = value; MarkColumnModified("Setting_Name"); }
        }

        private System.Guid _SettingGUID;
        [Column("SettingGUID")]
        public System.Guid SettingGUID
        {
            get { return _SettingGUID; }
            set { _SettingGUID = value; MarkColumnModified("SettingGUID"); }
        }

        /// <summary>
        /// Setting_Type is an int here, as in SwitchGlobalSetting, while Data_Type is a separate
        /// string, and nothing here checks that the two agree.
        /// </summary>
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
        /// Initial_Value stays text, and Data_Type, also text, is the only hint in this record of
        /// how to read it.
        /// </summary>
        private string _Initial_Value;
        [Column("Initial_Value")]
        public string Initial_Value
        {
            get { return _Initial_Value; }
            set { _Initial_Value = value; MarkColumnModified("Initial_Value"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Help;
        [Column("Help")]
        public string Help
        {
            get { return _Help; }
            set { _Help = value; MarkColumnModified("Help"); }
        }

        private string _Data_Type;
        [Column("Data_Type")]
        public string Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
        }
    }
}
