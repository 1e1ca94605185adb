/*
 * Maps rows of the UserActivityLogFieldDetailList source, which combine an action name, name or
 * number, custom field name, old and new text values, user name fields and activity details. No
 * key is declared and no constructor exists, so GUID is only what a caller or loader sets. All
 * properties follow one pattern: store into the private field, then call MarkColumnModified with
 * the same text as the Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only the Column-marked properties below take part in mapping.
    /// </summary>
    [Serializable]
    [TableName("UserActivityLogFieldDetailList")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogFieldDetailList : CairsDBRecord<UserActivityLogFieldDetailList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }

        /// <summary>
        /// This class spells the column Name_or_Number, while UserActivityLogDeletedSetList uses
        /// Name_Or_Number. Each Column string must keep its own source's spelling.
        /// </summary>
        private string _Name_or_Number;
        [Column("Name_or_Number")]
        public string Name_or_Number
        {
            get { return _Name_or_Number; }
            set { _Name_or_Number = value; MarkColumnModified("Name_or_Number"); }
        }

        private string _Custom_Field_Name;
        [Column("Custom_Field_Name")]
        public string Custom_Field_Name
        {
            get { return _Custom_Field_Name; }
            set { _Custom_Field_Name = value; MarkColumnModified("Custom_Field_Name"); }
        }

        /// <summary>
        /// Both values are plain strings, so any typed value arrives already formatted as text.
        /// </summary>
        private string _Old_Value;
        [Column("Old_Value")]
        public string Old_Value
        {
            get { return _Old_Value; }
            set { _Old_Value = value; MarkColumnModified("Old_Value"); }
        }

        private string _New_Value;
        [Column("New_Value")]
        public string New_Value
        {
            get { return _New_Value; }
            set { _New_Value = value; MarkColumnModified("New_Value"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        /// <summary>
        /// Non-nullable: it reads default(DateTime) until assigned, and no null can be stored.
        /// </summary>
        private System.DateTime _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private string _Source;
        [Column("Source")]
        public string Source
        {
            get { return _Source; }
            set { _Source = value; MarkColumnModified("Source"); }
        }

        /// <summary>
        /// A nullable string that is stored as given, with no format check.
        /// </summary>
        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }
    }
}
