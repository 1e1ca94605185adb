/*
 * Maps rows of the DynamicViews table to objects holding a self-generated Guid key and a view
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicViews")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicView : CairsDBRecord<DynamicView>
    {
        /// <summary>
        /// AutoIncrement is off, so the key is generated here, and "GUID" is already passed to
        /// MarkColumnModified on construction.
        /// </summary>
        public DynamicView()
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

        private string _ViewName;
        [Column("ViewName")]
        public string ViewName
        {
            get { return _ViewName; }
            set { _ViewName = value; MarkColumnModified("ViewName"); }
        }
    }
}
