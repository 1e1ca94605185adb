/*
 * Maps the WorkCenter table, which is keyed on Work_Center_Name rather than GUID. With no
 * constructor, GUID stays Guid.Empty until it is set or loaded, and each setter reports its column
 * to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkCenter")]
    [PrimaryKey("Work_Center_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkCenter : CairsDBRecord<WorkCenter>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }
    }
}
