/*
 * Maps rows of the UserActivityLogDeletedSetList source, which pair user name fields with activity
 * fields such as action name and key, date, source, work order number and a nullable security
 * check flag. Unlike UserActivityLog, it declares no primary key and has no constructor, so GUID
 * is never generated here and holds only what a caller or loader assigns. Every setter stores its
 * field and then calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogDeletedSetList")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogDeletedSetList : CairsDBRecord<UserActivityLogDeletedSetList>
    {
        /// <summary>
        /// Fields are declared in a different order from UserActivityLog. NPoco matches columns to
        /// properties by the names in the Column attributes, not by position.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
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

        private string _Name_Or_Number;
        [Column("Name_Or_Number")]
        public string Name_Or_Number
        {
            get { return _Name_Or_Number; }
            set { _Name_Or_Number = value; MarkColumnModified("Name_Or_Number"); }
        }

        /// <summary>
        /// A non-nullable Guid with no generator in this class, so it stays at its type default
        /// until assigned.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }

        private string _Action_Key;
        [Column("Action_Key")]
        public string Action_Key
        {
            get { return _Action_Key; }
            set { _Action_Key = value; MarkColumnModified("Action_Key"); }
        }

        /// <summary>
        /// A non-nullable DateTime, so a source null cannot be represented here, and an unset
        /// instance reads default(DateTime).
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
        /// WorkOrderNumber is text and may be null. Nothing here checks its format.
        /// </summary>
        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }

        /// <summary>
        /// A bool? has three states: true, false and null. Test it with == true or == false,
        /// because if (x) does not compile on a nullable bool, and null matches neither comparison.
        /// </summary>
        private bool? _Security_Check_Successful;
        [Column("Security_Check_Successful")]
        public bool? Security_Check_Successful
        {
            get { return _Security_Check_Successful; }
            set { _Security_Check_Successful = value; MarkColumnModified("Security_Check_Successful"); }
        }
    }
}
