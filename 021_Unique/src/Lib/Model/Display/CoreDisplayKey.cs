/*
 * Maps a CoreDisplayKey row, which pairs a GUID primary key with a Display_Key string. The
 * CoreDisplay field tables reference this row through their DisplayGUID foreign keys. The
 * constructor sets a fresh GUID through the setter, which marks it modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreDisplayKey")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreDisplayKey : CairsDBRecord<CoreDisplayKey>
    {
        #region Constructor

        public CoreDisplayKey()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor


        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Display_Key;
        [Column]
        public string Display_Key
        {
            get { return _Display_Key; }
            set { _Display_Key = value; MarkColumnModified("Display_Key"); }
        }

        #endregion Database Columns


    }
}
