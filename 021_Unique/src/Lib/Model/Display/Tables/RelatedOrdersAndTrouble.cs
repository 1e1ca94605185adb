/*
 * Maps rows of the RelatedOrdersAndTroubles table to an NPoco record that pairs RecordGUID with
 * several work-order text columns and a nullable Open_Date. Unlike most records here, it declares
 * no primary key and has no constructor, so no identifier is made for it: Guid stays null and
 * RecordGUID stays Guid.Empty until they are set. Each setter stores the value and then passes
 * MarkColumnModified the same name as its Column attribute, so renaming a column means changing
 * both strings together.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RelatedOrdersAndTroubles")]
    [ExplicitColumns]
    [DisplayModel]
    public class RelatedOrdersAndTrouble : CairsDBRecord<RelatedOrdersAndTrouble>
    {
        /// <summary>
        /// Nullable. Inside this class the bare name Guid means this property, not the type, so the
        /// type is written out as System.Guid everywhere here.
        /// </summary>
        private System.Guid? _Guid;
        [Column("Guid")]
        public System.Guid? Guid
        {
            get { return _Guid; }
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }

        private string _WorkFlowName;
        [Column("WorkFlowName")]
        public string WorkFlowName
        {
            get { return _WorkFlowName; }
            set { _WorkFlowName = value; MarkColumnModified("WorkFlowName"); }
        }

        private string _Org_Name;
        [Column("Org_Name")]
        public string Org_Name
        {
            get { return _Org_Name; }
            set { _Org_Name = value; MarkColumnModified("Org_Name"); }
        }

        private string _SiteName;
        [Column("SiteName")]
        public string SiteName
        {
            get { return _SiteName; }
            set { _SiteName = value; MarkColumnModified("SiteName"); }
        }

        private string _WorkOrderDesc;
        [Column("WorkOrderDesc")]
        public string WorkOrderDesc
        {
            get { return _WorkOrderDesc; }
            set { _WorkOrderDesc = value; MarkColumnModified("WorkOrderDesc"); }
        }

        private string _Order_Trouble_Misc_2;
        [Column("Order_Trouble_Misc_2")]
        public string Order_Trouble_Misc_2
        {
            get { return _Order_Trouble_Misc_2; }
            set { _Order_Trouble_Misc_2 = value; MarkColumnModified("Order_Trouble_Misc_2"); }
        }

        /// <summary>
        /// Nullable, so a missing open date comes through as null rather than DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private string _Current_Status;
        [Column("Current_Status")]
        public string Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }
    }
}
