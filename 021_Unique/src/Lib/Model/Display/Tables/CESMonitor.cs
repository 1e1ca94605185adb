/*
 * Maps one row of CESMonitor, which records a computer name, a version string, free-form text and
 * the last check-in time, under a GUID key generated in the constructor. Setters store their field
 * and report the column name to MarkColumnModified on CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CESMonitor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CESMonitor : CairsDBRecord<CESMonitor>
    {
        public CESMonitor()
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

        private System.DateTime? _Last_Check_In_Date;
        /// <summary>
        /// Nullable, so a row with no recorded check-in reads null. The DateTime's Kind is neither
        /// set nor converted here.
        /// </summary>
        [Column("Last_Check_In_Date")]
        public System.DateTime? Last_Check_In_Date
        {
            get { return _Last_Check_In_Date; }
            set { _Last_Check_In_Date = value; MarkColumnModified("Last_Check_In_Date"); }
        }

        private string _Computer_Name;
        [Column("Computer_Name")]
        public string Computer_Name
        {
            get { return _Computer_Name; }
            set { _Computer_Name = value; MarkColumnModified("Computer_Name"); }
        }

        private string _CES_Version;
        /// <summary>
        /// The version is kept as text and is not parsed in this class.
        /// </summary>
        [Column("CES_Version")]
        public string CES_Version
        {
            get { return _CES_Version; }
            set { _CES_Version = value; MarkColumnModified("CES_Version"); }
        }

        private string _Additional_Information;
        [Column("Additional_Information")]
        public string Additional_Information
        {
            get { return _Additional_Information; }
            set { _Additional_Information = value; MarkColumnModified("Additional_Information"); }
        }
    }
}
