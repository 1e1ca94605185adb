/*
 * Maps a row of ExpansionModule, made up of a generated GUID key, an Expansion_Module string and a
 * Switch_Type byte. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ExpansionModule")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ExpansionModule : CairsDBRecord<ExpansionModule>
    {
        /// <summary>
        /// Generated here because AutoIncrement = false leaves the key to the object.
        /// </summary>
        public ExpansionModule()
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

        private string _Expansion_Module;
        [Column("Expansion_Module")]
        public string Expansion_Module
        {
            get { return _Expansion_Module; }
            set { _Expansion_Module = value; MarkColumnModified("Expansion_Module"); }
        }

        /// <summary>
        /// Switch_Type is a required byte holding 0 to 255 and reads 0 until set. FeatureKeyMap
        /// stores the same column name as a nullable byte.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }
    }
}
