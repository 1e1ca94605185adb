/*
 * Maps the EquipmentServiceItemLastBilledList source onto a Guid identifier and three nullable
 * DateTime columns, each setter calling MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceItemLastBilledList")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemLastBilledList : CairsDBRecord<EquipmentServiceItemLastBilledList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// All three dates are DateTime?, so each can hold null; code reading them must check
        /// HasValue before using .Value, which throws when there is no value.
        /// </summary>
        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        private System.DateTime? _Last_Bill_Date;
        [Column("Last_Bill_Date")]
        public System.DateTime? Last_Bill_Date
        {
            get { return _Last_Bill_Date; }
            set { _Last_Bill_Date = value; MarkColumnModified("Last_Bill_Date"); }
        }

        /// <summary>
        /// No ordering between Last_Bill_Date and Last_Run_Date is checked here.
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
