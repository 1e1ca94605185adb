/*
 * Maps the LandRadioType table, which has only a GUID key and a Radio_Type text column, to an
 * NPoco record. The key is created in the constructor because AutoIncrement is false.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LandRadioType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LandRadioType : CairsDBRecord<LandRadioType>
    {
        /// <summary>
        /// Assigns the key through the setter, so new types are ready to insert.
        /// </summary>
        public LandRadioType()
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

        private string _Radio_Type;
        [Column("Radio_Type")]
        public string Radio_Type
        {
            get { return _Radio_Type; }
            set { _Radio_Type = value; MarkColumnModified("Radio_Type"); }
        }
    }
}
