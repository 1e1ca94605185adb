/*
 * Maps the HardwareType table to a GUID key and one Hardware_Type text column, with each setter
 * reporting its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("HardwareType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class HardwareType : CairsDBRecord<HardwareType>
    {
        /// <summary>
        /// Generates the key up front, because the PrimaryKey attribute sets AutoIncrement = false
        /// and the database supplies none.
        /// </summary>
        public HardwareType()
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

        private string _Hardware_Type;
        [Column("Hardware_Type")]
        public string Hardware_Type
        {
            get { return _Hardware_Type; }
            set { _Hardware_Type = value; MarkColumnModified("Hardware_Type"); }
        }
    }
}
