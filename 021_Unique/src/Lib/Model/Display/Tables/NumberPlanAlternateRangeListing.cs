/*
 * Maps a NumberPlanAlternateRangeListing row that links an alternate range GUID with a listing
 * GUID and stores an alternate directory number as text. Its own GUID key is declared with
 * AutoIncrement off and set to Guid.NewGuid() in the constructor through the setter, so each new
 * object starts with a distinct key already marked modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanAlternateRangeListing")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanAlternateRangeListing : CairsDBRecord<NumberPlanAlternateRangeListing>
    {
        public NumberPlanAlternateRangeListing()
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
        /// The directory number is a string, so formatting characters and leading zeros are kept
        /// exactly as given.
        /// </summary>
        private string _Alternate_Listing_Directory_Number;
        [Column("Alternate_Listing_Directory_Number")]
        public string Alternate_Listing_Directory_Number
        {
            get { return _Alternate_Listing_Directory_Number; }
            set { _Alternate_Listing_Directory_Number = value; MarkColumnModified("Alternate_Listing_Directory_Number"); }
        }

        /// <summary>
        /// Both link GUIDs are non-nullable and the constructor sets neither, so each keeps the
        /// default value until assigned.
        /// </summary>
        private System.Guid _NumberPlanAlternateRangeGUID;
        [Column("NumberPlanAlternateRangeGUID")]
        public System.Guid NumberPlanAlternateRangeGUID
        {
            get { return _NumberPlanAlternateRangeGUID; }
            set { _NumberPlanAlternateRangeGUID = value; MarkColumnModified("NumberPlanAlternateRangeGUID"); }
        }

        private System.Guid _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }
    }
}
