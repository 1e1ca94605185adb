/*
 * Maps HelpCategory rows to a GUID key and a CategoryName string; each setter stores the value and
 * then calls MarkColumnModified with the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("HelpCategory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class HelpCategory : CairsDBRecord<HelpCategory>
    {
        /// <summary>
        /// AutoIncrement = false leaves key creation to the application, so each new instance gets
        /// Guid.NewGuid() through the GUID setter.
        /// </summary>
        public HelpCategory()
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

        private string _CategoryName;
        [Column("CategoryName")]
        public string CategoryName
        {
            get { return _CategoryName; }
            set { _CategoryName = value; MarkColumnModified("CategoryName"); }
        }
    }
}
