/*
 * Maps the GeneralTaskType table, which is keyed by a GUID and holds one type text. Each setter
 * passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GeneralTaskType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskType : CairsDBRecord<GeneralTaskType>
    {
        /// <summary>
        /// With AutoIncrement = false, no key comes from the database. Each new instance gets a
        /// fresh Guid through the setter, which also marks the GUID column as modified.
        /// </summary>
        public GeneralTaskType()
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

        private string _General_Task_Type;
        [Column("General_Task_Type")]
        public string General_Task_Type
        {
            get { return _General_Task_Type; }
            set { _General_Task_Type = value; MarkColumnModified("General_Task_Type"); }
        }
    }
}
