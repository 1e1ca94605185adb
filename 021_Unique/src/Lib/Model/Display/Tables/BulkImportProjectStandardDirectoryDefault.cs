/*
 * Holds one row of the BulkImportProjectStandardDirectoryDefault table. The columns are the key,
 * the BulkImportProjectGUID link, optional site and organization GUIDs, and five numbered
 * free-text columns. Like the other records here, it gets a fresh GUID in its constructor through
 * the GUID setter. Every setter stores the value first and then passes its column name to
 * MarkColumnModified. Reads have no side effects, and GUID is the only column set without a caller
 * assigning it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name matches the class name, but the mapper takes it from TableName. Renaming the
    /// class alone does not change which table is used.
    /// </summary>
    [Serializable]
    [TableName("BulkImportProjectStandardDirectoryDefault")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectStandardDirectoryDefault : CairsDBRecord<BulkImportProjectStandardDirectoryDefault>
    {
        public BulkImportProjectStandardDirectoryDefault()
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

        /// <summary>
        /// Non-nullable and not set by the constructor, so a new row needs this assigned by the
        /// caller.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// These five columns spell out "Miscellaneous" where the other tables use "Misc". Both
        /// string literals in each property carry the full spelling and must keep it when a column
        /// is added or renamed.
        /// </summary>
        private string _Standard_Directory_Miscellaneous_1;
        [Column("Standard_Directory_Miscellaneous_1")]
        public string Standard_Directory_Miscellaneous_1
        {
            get { return _Standard_Directory_Miscellaneous_1; }
            set { _Standard_Directory_Miscellaneous_1 = value; MarkColumnModified("Standard_Directory_Miscellaneous_1"); }
        }

        private string _Standard_Directory_Miscellaneous_2;
        [Column("Standard_Directory_Miscellaneous_2")]
        public string Standard_Directory_Miscellaneous_2
        {
            get { return _Standard_Directory_Miscellaneous_2; }
            set { _Standard_Directory_Miscellaneous_2 = value; MarkColumnModified("Standard_Directory_Miscellaneous_2"); }
        }

        private string _Standard_Directory_Miscellaneous_3;
        [Column("Standard_Directory_Miscellaneous_3")]
        public string Standard_Directory_Miscellaneous_3
        {
            get { return _Standard_Directory_Miscellaneous_3; }
            set { _Standard_Directory_Miscellaneous_3 = value; MarkColumnModified("Standard_Directory_Miscellaneous_3"); }
        }

        private string _Standard_Directory_Miscellaneous_4;
        [Column("Standard_Directory_Miscellaneous_4")]
        public string Standard_Directory_Miscellaneous_4
        {
            get { return _Standard_Directory_Miscellaneous_4; }
            set { _Standard_Directory_Miscellaneous_4 = value; MarkColumnModified("Standard_Directory_Miscellaneous_4"); }
        }

        private string _Standard_Directory_Miscellaneous_5;
        [Column("Standard_Directory_Miscellaneous_5")]
        public string Standard_Directory_Miscellaneous_5
        {
            get { return _Standard_Directory_Miscellaneous_5; }
            // This is the last column. Assigning null to it still calls MarkColumnModified.
            set { _Standard_Directory_Miscellaneous_5 = value; MarkColumnModified("Standard_Directory_Miscellaneous_5"); }
        }
    }
}
