/*
 * Maps a SwitchPackageBySoftwareLoad row. It pairs a PackageGUID with a Software_Load_GUID and
 * carries the package's name as plain text, all keyed by its own GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchPackageBySoftwareLoad")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchPackageBySoftwareLoad : CairsDBRecord<SwitchPackageBySoftwareLoad>
    {
        /// <summary>
        /// Gives each new instance a random GUID through the setter. The key is declared with
        /// AutoIncrement off, so this value is the one the object carries.
        /// </summary>
        public SwitchPackageBySoftwareLoad()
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

        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private System.Guid _Software_Load_GUID;
        [Column("Software_Load_GUID")]
        public System.Guid Software_Load_GUID
        {
            get { return _Software_Load_GUID; }
            set { _Software_Load_GUID = value; MarkColumnModified("Software_Load_GUID"); }
        }

        /// <summary>
        /// Package_Name is stored as given, alongside PackageGUID. Nothing in this class keeps the
        /// name and the GUID consistent.
        /// </summary>
        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }
    }
}
