/*
 * Maps one row of the WorkProjectApprovalList table with six columns. Each setter writes its
 * backing field, then reports the column name to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectApprovalList")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectApprovalList : CairsDBRecord<WorkProjectApprovalList>
    {
        /// <summary>
        /// ProjectGUID is the only non-nullable member. This class has no GUID column of its own.
        /// </summary>
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// Order_Status and ComponentType are byte?, so each holds 0 to 255 or null.
        /// </summary>
        private byte? _Order_Status;
        [Column("Order_Status")]
        public byte? Order_Status
        {
            get { return _Order_Status; }
            set { _Order_Status = value; MarkColumnModified("Order_Status"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private byte? _ComponentType;
        [Column("ComponentType")]
        public byte? ComponentType
        {
            get { return _ComponentType; }
            set { _ComponentType = value; MarkColumnModified("ComponentType"); }
        }

        /// <summary>
        /// Component_Number_or_Name is stored as one string column, whatever its content.
        /// </summary>
        private string _Component_Number_or_Name;
        [Column("Component_Number_or_Name")]
        public string Component_Number_or_Name
        {
            get { return _Component_Number_or_Name; }
            set { _Component_Number_or_Name = value; MarkColumnModified("Component_Number_or_Name"); }
        }
    }
}
