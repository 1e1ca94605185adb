/*
 * Maps one row of the StandardDirectorySingleRecord table, a fuller directory record than
 * StandardDirectoryList. Besides the number and listing text, it carries optional GUIDs for a
 * number plan, a listing, a site and an organization, plus five free-text miscellaneous columns.
 * Each setter stores the value and then reports the column name to MarkColumnModified from
 * CairsDBRecord. No primary key attribute or constructor appears, so GUID starts as Guid.Empty
 * until it is assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectorySingleRecord")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectorySingleRecord : CairsDBRecord<StandardDirectorySingleRecord>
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

        /// <summary>
        /// This is nullable, and null and Guid.Empty are separate states. Code testing for an
        /// absent plan must check HasValue rather than compare with Guid.Empty.
        /// </summary>
        private System.Guid? _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid? NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        /// <summary>
        /// NumberPlanGUID and NumberPlanListingGUID are both optional and set independently, and
        /// nothing in this class checks that the listing belongs to the plan.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        /// <summary>
        /// The listing text sits beside the listing GUID, and updating one does not update the
        /// other.
        /// </summary>
        private string _Number_Plan_Listing;
        [Column("Number_Plan_Listing")]
        public string Number_Plan_Listing
        {
            get { return _Number_Plan_Listing; }
            set { _Number_Plan_Listing = value; MarkColumnModified("Number_Plan_Listing"); }
        }

        /// <summary>
        /// The site and organization links are each optional, so either can be null while the other
        /// is set.
        /// </summary>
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
        /// The five miscellaneous columns are plain strings with identical setter logic, and each
        /// setter passes only its own column name to MarkColumnModified.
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

        /// <summary>
        /// This is the last of the miscellaneous columns. A sixth would need its own field, its own
        /// Column attribute and a matching MarkColumnModified string, because ExplicitColumns
        /// ignores unattributed members.
        /// </summary>
        private string _Standard_Directory_Miscellaneous_5;
        [Column("Standard_Directory_Miscellaneous_5")]
        public string Standard_Directory_Miscellaneous_5
        {
            get { return _Standard_Directory_Miscellaneous_5; }
            set { _Standard_Directory_Miscellaneous_5 = value; MarkColumnModified("Standard_Directory_Miscellaneous_5"); }
        }
    }
}
