/*
 * Maps rows of WorkOrderActivityView. Each row holds an activity's GUID, order, date, note and
 * component, together with user name fields, a work center name, and statuses given both as bytes
 * and as strings. No primary key or constructor is declared, so GUID comes only from the row read
 * or from a caller. Several column names match WorkOrderActivity but have different types, so
 * values cannot be copied between the two classes by name alone.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderActivityView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderActivityView : CairsDBRecord<WorkOrderActivityView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// Activity_Date has the same non-nullable DateTime type as in WorkOrderActivity, so it
        /// carries over directly.
        /// </summary>
        private System.DateTime _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private string _Activity_Note;
        [Column("Activity_Note")]
        public string Activity_Note
        {
            get { return _Activity_Note; }
            set { _Activity_Note = value; MarkColumnModified("Activity_Note"); }
        }

        /// <summary>
        /// The user columns are four separate strings, and any of them can be null when a row has
        /// no user.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// When a display name is joined from these columns, C# turns a null operand of + into an
        /// empty string, so "Ann" + " " + null gives "Ann " with a trailing space rather than an
        /// error.
        /// </summary>
        private string _User_First_Name;
        [Column("User_First_Name")]
        public string User_First_Name
        {
            get { return _User_First_Name; }
            set { _User_First_Name = value; MarkColumnModified("User_First_Name"); }
        }

        private string _User_Last_Name;
        [Column("User_Last_Name")]
        public string User_Last_Name
        {
            get { return _User_Last_Name; }
            set { _User_Last_Name = value; MarkColumnModified("User_Last_Name"); }
        }

        private string _User_Job_Title;
        [Column("User_Job_Title")]
        public string User_Job_Title
        {
            get { return _User_Job_Title; }
            set { _User_Job_Title = value; MarkColumnModified("User_Job_Title"); }
        }

        /// <summary>
        /// Order_Status_Value is the byte column, which matches WorkOrderActivity.Order_Status by
        /// type. Order_Status below is a string, so assigning one status column to the other by
        /// name does not compile.
        /// </summary>
        private byte _Order_Status_Value;
        [Column("Order_Status_Value")]
        public byte Order_Status_Value
        {
            get { return _Order_Status_Value; }
            set { _Order_Status_Value = value; MarkColumnModified("Order_Status_Value"); }
        }

        /// <summary>
        /// Order_Status is a string and may be null, separately from Order_Status_Value, which
        /// always holds a byte.
        /// </summary>
        private string _Order_Status;
        [Column("Order_Status")]
        public string Order_Status
        {
            get { return _Order_Status; }
            set { _Order_Status = value; MarkColumnModified("Order_Status"); }
        }

        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }

        /// <summary>
        /// Work_Center_Status_Value and Work_Center_Status repeat the same pair of a byte and a
        /// string, matching WorkOrderActivity's byte Work_Center_Status by type only through the
        /// _Value column.
        /// </summary>
        private byte _Work_Center_Status_Value;
        [Column("Work_Center_Status_Value")]
        public byte Work_Center_Status_Value
        {
            get { return _Work_Center_Status_Value; }
            set { _Work_Center_Status_Value = value; MarkColumnModified("Work_Center_Status_Value"); }
        }

        private string _Work_Center_Status;
        [Column("Work_Center_Status")]
        public string Work_Center_Status
        {
            get { return _Work_Center_Status; }
            set { _Work_Center_Status = value; MarkColumnModified("Work_Center_Status"); }
        }

        private string _Component_Name;
        [Column("Component_Name")]
        public string Component_Name
        {
            get { return _Component_Name; }
            set { _Component_Name = value; MarkColumnModified("Component_Name"); }
        }

        /// <summary>
        /// SrcCode is a string here but byte? in WorkOrderActivity, so moving a value between the
        /// two classes needs an explicit conversion, and a null on either side has to be handled.
        /// </summary>
        private string _SrcCode;
        [Column("SrcCode")]
        public string SrcCode
        {
            get { return _SrcCode; }
            set { _SrcCode = value; MarkColumnModified("SrcCode"); }
        }

        /// <summary>
        /// UserGUID and OrderWorkCenterGUID are Guid?, the same types as in WorkOrderActivity, so
        /// these two copy across directly, null included.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private System.Guid? _OrderWorkCenterGUID;
        [Column("OrderWorkCenterGUID")]
        public System.Guid? OrderWorkCenterGUID
        {
            get { return _OrderWorkCenterGUID; }
            set { _OrderWorkCenterGUID = value; MarkColumnModified("OrderWorkCenterGUID"); }
        }
    }
}
