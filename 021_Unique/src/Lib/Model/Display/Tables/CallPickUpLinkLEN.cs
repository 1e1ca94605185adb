/*
 * Holds one row of CallPickUpLinkLEN pairing a call pickup name with a Lowest_Link_LEN string,
 * plus the row GUID and its SwitchGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickUpLinkLEN")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpLinkLEN : CairsDBRecord<CallPickUpLinkLEN>
    {
        private string _Call_Pickup_Name;
        [Column("Call_Pickup_Name")]
        public string Call_Pickup_Name
        {
            get { return _Call_Pickup_Name; }
            set { _Call_Pickup_Name = value; MarkColumnModified("Call_Pickup_Name"); }
        }

        /// <summary>
        /// Lowest_Link_LEN is kept as a string and stored exactly as assigned, with no parsing or
        /// comparison in this class.
        /// </summary>
        private string _Lowest_Link_LEN;
        [Column("Lowest_Link_LEN")]
        public string Lowest_Link_LEN
        {
            get { return _Lowest_Link_LEN; }
            set { _Lowest_Link_LEN = value; MarkColumnModified("Lowest_Link_LEN"); }
        }
    

        /// <summary>
        /// With no PrimaryKey attribute and no constructor, GUID is not generated here and reads
        /// Guid.Empty until set.
        /// </summary>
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
}
}
