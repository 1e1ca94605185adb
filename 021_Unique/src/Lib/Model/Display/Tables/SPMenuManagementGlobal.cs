/*
 * Maps one global portal menu entry: its key, the name shown for it and whether it is visible by
 * default. SPSubMenuManagement.MakeDefaultMenuItems reads this table, matching MenuKey against sub
 * menu rows and copying CustomMenuName and DefaultVisible into the sub menu it creates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SPMenuManagementGlobal")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SPMenuManagementGlobal : CairsDBRecord<SPMenuManagementGlobal>
    {
        /// <summary>
        /// The key is not generated by the database, so each new instance gets its own GUID here;
        /// going through the setter marks GUID as modified at once.
        /// </summary>
        public SPMenuManagementGlobal()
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

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }

        private string _CustomMenuName;
        [Column("CustomMenuName")]
        public string CustomMenuName
        {
            get { return _CustomMenuName; }
            set { _CustomMenuName = value; MarkColumnModified("CustomMenuName"); }
        }

        private bool _DefaultVisible;
        [Column("DefaultVisible")]
        public bool DefaultVisible
        {
            get { return _DefaultVisible; }
            set { _DefaultVisible = value; MarkColumnModified("DefaultVisible"); }
        }
    }
}
