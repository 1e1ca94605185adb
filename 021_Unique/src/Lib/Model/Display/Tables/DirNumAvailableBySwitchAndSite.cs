/*
 * Holds one row of the DirNumAvailableBySwitchAndSite source. Each row describes a directory
 * number under a number plan, with its type, port, optional switch and directory line, originating
 * type, status, site, last-deleted date and a months-before-reuse count. No primary key or
 * constructor is declared, so GUID keeps Guid.Empty unless it is set or loaded. The setters store
 * each value and pass the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirNumAvailableBySwitchAndSite")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirNumAvailableBySwitchAndSite : CairsDBRecord<DirNumAvailableBySwitchAndSite>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        /// <summary>
        /// The number is held as a string, so leading zeros and non-digit characters stay
        /// unchanged, and no numeric parsing is done here.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private byte _Number_Type;
        [Column("Number_Type")]
        public byte Number_Type
        {
            get { return _Number_Type; }
            set { _Number_Type = value; MarkColumnModified("Number_Type"); }
        }

        private string _Port_Number;
        [Column("Port_Number")]
        public string Port_Number
        {
            get { return _Port_Number; }
            set { _Port_Number = value; MarkColumnModified("Port_Number"); }
        }

        /// <summary>
        /// This is nullable, so a number that is not tied to a switch reads as null instead of
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// Originating_Type is a nullable int while Number_Type is a byte, so the two codes have
        /// different ranges. Number_Type holds 0 to 255; Originating_Type holds any int or null.
        /// </summary>
        private int? _Originating_Type;
        [Column("Originating_Type")]
        public int? Originating_Type
        {
            get { return _Originating_Type; }
            set { _Originating_Type = value; MarkColumnModified("Originating_Type"); }
        }

        /// <summary>
        /// Status is text here, unlike the byte Status fields in the other classes, so any
        /// comparison on it is a string comparison.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Date_Last_Deleted and Months_Before_Reuse are returned exactly as stored. The class does
        /// no date arithmetic with them, and a null date stays null.
        /// </summary>
        private System.DateTime? _Date_Last_Deleted;
        [Column("Date_Last_Deleted")]
        public System.DateTime? Date_Last_Deleted
        {
            get { return _Date_Last_Deleted; }
            set { _Date_Last_Deleted = value; MarkColumnModified("Date_Last_Deleted"); }
        }

        private int _Months_Before_Reuse;
        [Column("Months_Before_Reuse")]
        public int Months_Before_Reuse
        {
            get { return _Months_Before_Reuse; }
            set { _Months_Before_Reuse = value; MarkColumnModified("Months_Before_Reuse"); }
        }
    }
}
