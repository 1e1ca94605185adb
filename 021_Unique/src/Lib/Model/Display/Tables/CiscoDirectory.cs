/*
 * Maps one CiscoDirectory row holding a directory number for a switch, with optional CUCMLineGUID
 * and NumberPlanListingGuid links. The key is generated in the constructor and written through the
 * setter, and every setter reports its column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDirectory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDirectory : CairsDBRecord<CiscoDirectory>
    {
        public CiscoDirectory()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Kept as text, so leading zeros and characters such as + or * survive unchanged; no
        /// format check is done here.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Both link columns are nullable Guids, so a directory number can exist with neither link
        /// set.
        /// </summary>
        private System.Guid? _CUCMLineGUID;
        [Column("CUCMLineGUID")]
        public System.Guid? CUCMLineGUID
        {
            get { return _CUCMLineGUID; }
            set { _CUCMLineGUID = value; MarkColumnModified("CUCMLineGUID"); }
        }

        private System.Guid? _NumberPlanListingGuid;
        [Column("NumberPlanListingGuid")]
        public System.Guid? NumberPlanListingGuid
        {
            get { return _NumberPlanListingGuid; }
            set { _NumberPlanListingGuid = value; MarkColumnModified("NumberPlanListingGuid"); }
        }
    }
}
