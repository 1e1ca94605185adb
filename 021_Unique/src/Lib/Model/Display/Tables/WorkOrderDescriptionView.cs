/*
 * Maps rows of WorkOrderDescriptionView onto an object whose properties each wrap a private field,
 * and every setter stores its value and then passes its own column name to MarkColumnModified on
 * the CairsDBRecord base, so the base learns which columns were assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Unlike the two sync records, no PrimaryKey attribute and no constructor are declared, so
    /// GUID here is an ordinary mapped column and stays unset until a caller or a loaded row
    /// supplies it.
    /// </summary>
    [Serializable]
    [TableName("WorkOrderDescriptionView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderDescriptionView : CairsDBRecord<WorkOrderDescriptionView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Status and Current_Time_Frame are plain bytes, so their values are limited to 0 through
        /// 255 and read as 0 on a new instance until assigned.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private byte _Current_Time_Frame;
        [Column("Current_Time_Frame")]
        public byte Current_Time_Frame
        {
            get { return _Current_Time_Frame; }
            set { _Current_Time_Frame = value; MarkColumnModified("Current_Time_Frame"); }
        }
    }
}
