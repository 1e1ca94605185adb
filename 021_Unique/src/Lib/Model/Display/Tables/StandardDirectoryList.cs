/*
 * Maps rows of the StandardDirectoryList table into a record with a GUID, a directory number, a
 * number plan name, listing text and an optional listing GUID. Each setter stores its value and
 * then names the changed column to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectoryList")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryList : CairsDBRecord<StandardDirectoryList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Standard_Directory_Number;
        [Column("Standard_Directory_Number")]
        public string Standard_Directory_Number
        {
            get { return _Standard_Directory_Number; }
            set { _Standard_Directory_Number = value; MarkColumnModified("Standard_Directory_Number"); }
        }

        private string _Number_Plan_Name;
        [Column("Number_Plan_Name")]
        public string Number_Plan_Name
        {
            get { return _Number_Plan_Name; }
            set { _Number_Plan_Name = value; MarkColumnModified("Number_Plan_Name"); }
        }

        private string _Number_Plan_Listing;
        [Column("Number_Plan_Listing")]
        public string Number_Plan_Listing
        {
            get { return _Number_Plan_Listing; }
            set { _Number_Plan_Listing = value; MarkColumnModified("Number_Plan_Listing"); }
        }

        /// <summary>
        /// This is nullable, so a row may carry listing text in Number_Plan_Listing while holding
        /// no listing GUID. The two are set independently, and nothing here keeps them consistent.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }
    }
}
