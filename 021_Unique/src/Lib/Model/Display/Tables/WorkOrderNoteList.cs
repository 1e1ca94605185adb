/*
 * Maps one row of the WorkOrderNoteList table to a serializable object that pairs note fields
 * (date, author, subject, category, text) with work-order fields (number, open, due and close
 * dates, status, site). Each property keeps a private backing field. Its setter stores the value
 * and then calls MarkColumnModified with the column's name, with no comparison first, so assigning
 * an unchanged value is still reported to the base record.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to members tagged with Column; unlike several other records,
    /// no PrimaryKey attribute is declared on this class.
    /// </summary>
    [Serializable]
    [TableName("WorkOrderNoteList")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderNoteList : CairsDBRecord<WorkOrderNoteList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified matches the Column attribute above, and
            // every setter in this file keeps that pairing, so renaming a column means changing
            // both strings together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The property cannot hold null, unlike the work-order dates below; a new object holds
        /// DateTime.MinValue until it is set.
        /// </summary>
        private System.DateTime _Note_Date_and_Time;
        [Column("Note_Date_and_Time")]
        public System.DateTime Note_Date_and_Time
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

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// Open, due and close dates are nullable, so null means the column holds no date.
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

        /// <summary>
        /// Stored as a byte, so only 0 to 255 fit; this class gives no meaning to the numbers.
        /// </summary>
        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// A nullable bool, so the flag has three states: true, false, or null when no value is
        /// present.
        /// </summary>
        private bool? _IsTroubleTicket;
        [Column("IsTroubleTicket")]
        public bool? IsTroubleTicket
        {
            get { return _IsTroubleTicket; }
            set { _IsTroubleTicket = value; MarkColumnModified("IsTroubleTicket"); }
        }

        /// <summary>
        /// The Guid and the Site string are separate properties, each set on its own with no check
        /// that they agree.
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
    }
}
