/*
 * Maps a row of GeneralTaskNoteList that combines note fields (date and time, author, text,
 * subject, category) with task fields also found in GeneralTaskMain. Where GeneralTaskMain holds
 * GUIDs for type, status and organization, this class holds the strings General_Task_Type,
 * General_Task_Status and Organization_Name. It adds Site alongside SiteGUID and has no
 * SubscriberGUID. Each setter stores its value and then reports the column name to
 * MarkColumnModified. No constructor and no PrimaryKey attribute are declared, so GUID is not
 * filled in until something assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only properties with a Column attribute are mapped; a property
    /// added here without one would be left out of the mapping.
    /// </summary>
    [Serializable]
    [TableName("GeneralTaskNoteList")]
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskNoteList : CairsDBRecord<GeneralTaskNoteList>
    {
        /// <summary>
        /// With no constructor, GUID keeps the Guid default until it is set. GeneralTaskMain, by
        /// contrast, assigns a new Guid in its constructor.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Assigning GUID calls MarkColumnModified("GUID") even when the value is unchanged,
            // since the setter does no comparison.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Task_Name;
        [Column("Task_Name")]
        public string Task_Name
        {
            get { return _Task_Name; }
            set { _Task_Name = value; MarkColumnModified("Task_Name"); }
        }

        /// <summary>
        /// SiteGUID is a non-nullable Guid while Site is a string, so the row carries both a site
        /// GUID and its text. The class does not check that the two agree.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Note_Date_and_Time is a nullable DateTime, so a note with no timestamp is held as null
        /// rather than as some default date.
        /// </summary>
        private System.DateTime? _Note_Date_and_Time;
        [Column("Note_Date_and_Time")]
        public System.DateTime? Note_Date_and_Time
        {
            get { return _Note_Date_and_Time; }
            set { _Note_Date_and_Time = value; MarkColumnModified("Note_Date_and_Time"); }
        }

        private string _Author;
        [Column("Author")]
        public string Author
        {
            get { return _Author; }
            set { _Author = value; MarkColumnModified("Author"); }
        }

        /// <summary>
        /// Note_Text, Note_Subject and Note_Category are stored exactly as assigned, with no
        /// trimming, length limit or category check.
        /// </summary>
        private string _Note_Text;
        [Column("Note_Text")]
        public string Note_Text
        {
            get { return _Note_Text; }
            set { _Note_Text = value; MarkColumnModified("Note_Text"); }
        }

        private string _Note_Subject;
        [Column("Note_Subject")]
        public string Note_Subject
        {
            get { return _Note_Subject; }
            set { _Note_Subject = value; MarkColumnModified("Note_Subject"); }
        }

        private string _Note_Category;
        [Column("Note_Category")]
        public string Note_Category
        {
            get { return _Note_Category; }
            set { _Note_Category = value; MarkColumnModified("Note_Category"); }
        }

        /// <summary>
        /// From Priority_Number onward, the column names, types and order match those at the end of
        /// GeneralTaskOrderList.
        /// </summary>
        private int? _Priority_Number;
        [Column("Priority_Number")]
        public int? Priority_Number
        {
            get { return _Priority_Number; }
            set { _Priority_Number = value; MarkColumnModified("Priority_Number"); }
        }

        private string _Task_Subject;
        [Column("Task_Subject")]
        public string Task_Subject
        {
            get { return _Task_Subject; }
            set { _Task_Subject = value; MarkColumnModified("Task_Subject"); }
        }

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

        /// <summary>
        /// Type and status arrive here as text, unlike the TaskTypeGUID and TaskStatusGUID of
        /// GeneralTaskMain, so code reading this class gets names, not GUIDs.
        /// </summary>
        private string _General_Task_Type;
        [Column("General_Task_Type")]
        public string General_Task_Type
        {
            get { return _General_Task_Type; }
            set { _General_Task_Type = value; MarkColumnModified("General_Task_Type"); }
        }

        private string _General_Task_Status;
        [Column("General_Task_Status")]
        public string General_Task_Status
        {
            get { return _General_Task_Status; }
            set { _General_Task_Status = value; MarkColumnModified("General_Task_Status"); }
        }

        /// <summary>
        /// Both estimates are nullable ints with no link between them; an estimate of 3 days does
        /// not set or adjust Estimated_Hours_To_Complete.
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

        /// <summary>
        /// Organization_Name is text where GeneralTaskMain stores OrganizationGUID, and no property
        /// in this class keeps the organization GUID.
        /// </summary>
        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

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

        /// <summary>
        /// Vendor_Award_Date and Delivery_Date close the column list with the same nullable
        /// DateTime type as in the other two classes; null means the date is absent.
        /// </summary>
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
