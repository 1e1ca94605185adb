/*
 * Maps one row of the General_Task_Main table to a mutable object whose properties each pair a
 * private backing field with a Column attribute. Every setter stores the value and then calls
 * MarkColumnModified with that column's name, so each assignment, whether from a caller or from
 * the constructor, is reported to the CairsDBRecord base. The constructor is the only code that
 * assigns a value without being asked: it fills GUID with a fresh Guid. Type, status, organization
 * and subscriber are held as nullable GUIDs rather than names.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class passes itself as the type argument of CairsDBRecord. Under ExplicitColumns only
    /// properties carrying a Column attribute are mapped. AutoIncrement = false on the GUID key
    /// means the database does not generate it, so the key has to be set on the object before it is
    /// stored.
    /// </summary>
    [Serializable]
    [TableName("General_Task_Main")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskMain : CairsDBRecord<GeneralTaskMain>
    {
        /// <summary>
        /// Assigns the key through the property rather than the backing field, so a new instance
        /// starts with GUID already passed to MarkColumnModified. Each new instance gets its own
        /// Guid.NewGuid value.
        /// </summary>
        public GeneralTaskMain()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// GUID and SiteGUID are the only non-nullable Guid properties here, so unlike
        /// TaskTypeGUID, TaskStatusGUID, OrganizationGUID or SubscriberGUID they cannot hold null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter neither compares the old value with the new one nor validates it, so
            // assigning a value the property already holds still calls MarkColumnModified. The
            // string passed must stay identical to the Column attribute above, as it is in every
            // setter of this class.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Task_Name;
        [Column("Task_Name")]
        public string Task_Name
        {
            get { return _Task_Name; }
            set { _Task_Name = value; MarkColumnModified("Task_Name"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Task_Subject;
        [Column("Task_Subject")]
        public string Task_Subject
        {
            get { return _Task_Subject; }
            set { _Task_Subject = value; MarkColumnModified("Task_Subject"); }
        }

        /// <summary>
        /// Any int or null is accepted and no range is enforced, so a priority of 0 or -5 is stored
        /// exactly as given.
        /// </summary>
        private int? _Priority_Number;
        [Column("Priority_Number")]
        public int? Priority_Number
        {
            get { return _Priority_Number; }
            set { _Priority_Number = value; MarkColumnModified("Priority_Number"); }
        }

        /// <summary>
        /// Open, due and close dates are independent nullable values; nothing here checks that
        /// Due_Date or Close_Date falls after Open_Date.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Due_Date;
        [Column("Due_Date")]
        public System.DateTime? Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private System.Guid? _TaskTypeGUID;
        [Column("TaskTypeGUID")]
        public System.Guid? TaskTypeGUID
        {
            get { return _TaskTypeGUID; }
            set { _TaskTypeGUID = value; MarkColumnModified("TaskTypeGUID"); }
        }

        private System.Guid? _TaskStatusGUID;
        [Column("TaskStatusGUID")]
        public System.Guid? TaskStatusGUID
        {
            get { return _TaskStatusGUID; }
            set { _TaskStatusGUID = value; MarkColumnModified("TaskStatusGUID"); }
        }

        /// <summary>
        /// Hours and days are separate columns. Setting Estimated_Hours_To_Complete to 16 leaves
        /// Estimated_Days_To_Complete unchanged, and neither is derived from the other.
        /// </summary>
        private int? _Estimated_Hours_To_Complete;
        [Column("Estimated_Hours_To_Complete")]
        public int? Estimated_Hours_To_Complete
        {
            get { return _Estimated_Hours_To_Complete; }
            set { _Estimated_Hours_To_Complete = value; MarkColumnModified("Estimated_Hours_To_Complete"); }
        }

        private int? _Estimated_Days_To_Complete;
        [Column("Estimated_Days_To_Complete")]
        public int? Estimated_Days_To_Complete
        {
            get { return _Estimated_Days_To_Complete; }
            set { _Estimated_Days_To_Complete = value; MarkColumnModified("Estimated_Days_To_Complete"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The five General_Task_Misc strings are free text with no length or format check; null,
        /// empty and whitespace values pass through unchanged.
        /// </summary>
        private string _General_Task_Misc_1;
        [Column("General_Task_Misc_1")]
        public string General_Task_Misc_1
        {
            get { return _General_Task_Misc_1; }
            set { _General_Task_Misc_1 = value; MarkColumnModified("General_Task_Misc_1"); }
        }

        private string _General_Task_Misc_2;
        [Column("General_Task_Misc_2")]
        public string General_Task_Misc_2
        {
            get { return _General_Task_Misc_2; }
            set { _General_Task_Misc_2 = value; MarkColumnModified("General_Task_Misc_2"); }
        }

        private string _General_Task_Misc_3;
        [Column("General_Task_Misc_3")]
        public string General_Task_Misc_3
        {
            get { return _General_Task_Misc_3; }
            set { _General_Task_Misc_3 = value; MarkColumnModified("General_Task_Misc_3"); }
        }

        private string _General_Task_Misc_4;
        [Column("General_Task_Misc_4")]
        public string General_Task_Misc_4
        {
            get { return _General_Task_Misc_4; }
            set { _General_Task_Misc_4 = value; MarkColumnModified("General_Task_Misc_4"); }
        }

        private string _General_Task_Misc_5;
        [Column("General_Task_Misc_5")]
        public string General_Task_Misc_5
        {
            get { return _General_Task_Misc_5; }
            set { _General_Task_Misc_5 = value; MarkColumnModified("General_Task_Misc_5"); }
        }

        private string _Task_Description;
        [Column("Task_Description")]
        public string Task_Description
        {
            get { return _Task_Description; }
            set { _Task_Description = value; MarkColumnModified("Task_Description"); }
        }

        private System.DateTime? _Vendor_Award_Date;
        [Column("Vendor_Award_Date")]
        public System.DateTime? Vendor_Award_Date
        {
            get { return _Vendor_Award_Date; }
            set { _Vendor_Award_Date = value; MarkColumnModified("Vendor_Award_Date"); }
        }

        private System.DateTime? _Delivery_Date;
        [Column("Delivery_Date")]
        public System.DateTime? Delivery_Date
        {
            get { return _Delivery_Date; }
            set { _Delivery_Date = value; MarkColumnModified("Delivery_Date"); }
        }
    }
}
