/*
 * Maps the SwitchSettingDefinition table, which describes settings by category, name and type,
 * together with an optional switch type, a data type string, a description and help text. Each
 * setter records its column with MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The three-column key lets the same Setting_Name repeat under another category or type. GUID
    /// is not part of the key and is not generated here.
    /// </summary>
    [Serializable]
    [TableName("SwitchSettingDefinition")]
    [PrimaryKey("Setting_Category,Setting_Name,Setting_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSettingDefinition : CairsDBRecord<SwitchSettingDefinition>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Setting_Type is a non-nullable byte inside the key, so an instance that never sets it
        /// uses 0 for that key part. For example, category A and name B with no type set address
        /// the row whose Setting_Type is 0.
        /// </summary>
        private byte _Setting_Type;
        [Column("Setting_Type")]
        public byte Setting_Type
        {
            get { return _Setting_Type; }
            set { _Setting_Type = value; MarkColumnModified("Setting_Type"); }
        }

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

        private byte? _Switch_Type;
        [Column("Switch_Type")]
        public byte? Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private string _Data_Type;
        [Column("Data_Type")]
        public string Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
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
    }
}
