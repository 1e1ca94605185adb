/*
 * Maps a SwitchFeatureSection row keyed by GUID, holding a section name and a manufacturer section
 * identifier.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureSection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureSection : CairsDBRecord<SwitchFeatureSection>
    {
        /// <summary>
        /// Generating the key here gives a new section a unique GUID, already marked modified,
        /// before anything else is set. Loading a row afterwards replaces it through the setter.
        /// </summary>
        public SwitchFeatureSection()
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

        private string _Switch_Feature_Section_Name;
        [Column("Switch_Feature_Section_Name")]
        public string Switch_Feature_Section_Name
        {
            get { return _Switch_Feature_Section_Name; }
            set { _Switch_Feature_Section_Name = value; MarkColumnModified("Switch_Feature_Section_Name"); }
        }

        /// <summary>
        /// Both name columns are strings and may be null, and nothing here requires either of them.
        /// </summary>
        private string _Manufacturer_Section_Identifier;
        [Column("Manufacturer_Section_Identifier")]
        public string Manufacturer_Section_Identifier
        {
            get { return _Manufacturer_Section_Identifier; }
            set { _Manufacturer_Section_Identifier = value; MarkColumnModified("Manufacturer_Section_Identifier"); }
        }
    }
}
