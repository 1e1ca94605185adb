/*
 * Maps a row of the BilledAssignmentItemLastRunDate table, a name that differs from the class
 * name, to two columns through NPoco. Renaming the class therefore leaves the mapped table
 * unchanged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentItemLastRunDate")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssnItemLastRunDate : CairsDBRecord<BilledAssnItemLastRunDate>
    {
        /// <summary>
        /// GUID is never set here, so a new instance holds Guid.Empty.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Last_Run_Date is nullable, so a row with no date reads as null.
        /// </summary>
        private System.DateTime? _Last_Run_Date;
        [Column("Last_Run_Date")]
        public System.DateTime? Last_Run_Date
        {
            get { return _Last_Run_Date; }
            set { _Last_Run_Date = value; MarkColumnModified("Last_Run_Date"); }
        }
    }
}
