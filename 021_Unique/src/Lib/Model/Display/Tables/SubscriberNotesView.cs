/*
 * Maps one row of the SubscriberNotesView table onto a serializable record. Each column has a
 * private backing field and a property: the getter returns the field, and the setter stores the
 * value and then passes the column name to MarkColumnModified on the CairsDBRecord base. Nothing
 * here reads or writes the database. The class and property attributes name the table and columns,
 * ExplicitColumns limits mapping to members marked with Column, and no PrimaryKey attribute is
 * given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberNotesView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberNotesView : CairsDBRecord<SubscriberNotesView>
    {
        /// <summary>
        /// Writing the backing field directly, as code inside the class could, stores the value
        /// without calling MarkColumnModified. Only the property setter records the column.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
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

        private string _Note_Created_By;
        [Column("Note_Created_By")]
        public string Note_Created_By
        {
            get { return _Note_Created_By; }
            set { _Note_Created_By = value; MarkColumnModified("Note_Created_By"); }
        }

        /// <summary>
        /// Non-nullable, unlike Disabled below, so this property cannot hold null.
        /// </summary>
        private System.DateTime _Note_Creation_Date;
        [Column("Note_Creation_Date")]
        public System.DateTime Note_Creation_Date
        {
            get { return _Note_Creation_Date; }
            set { _Note_Creation_Date = value; MarkColumnModified("Note_Creation_Date"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable, so a row has a third state besides true and false. A test such as Disabled ==
        /// true is false for null as well as for false.
        /// </summary>
        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
