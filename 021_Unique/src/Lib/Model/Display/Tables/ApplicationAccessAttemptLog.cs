/*
 * Maps one row of the ApplicationAccessAttemptLog table, keyed on a GUID created in the
 * constructor, with an application key, a timestamp, a user name, a location and a success flag.
 * Each setter stores the value and passes its column name to MarkColumnModified. That string
 * repeats the Column attribute's name, so the two must be kept identical when a column is renamed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ApplicationAccessAttemptLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationAccessAttemptLog : CairsDBRecord<ApplicationAccessAttemptLog>
    {
        public ApplicationAccessAttemptLog()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ApplicationKey;
        [Column("ApplicationKey")]
        public string ApplicationKey
        {
            get { return _ApplicationKey; }
            set { _ApplicationKey = value; MarkColumnModified("ApplicationKey"); }
        }

        /// <summary>
        /// This is non-nullable, so an instance whose timestamp is never assigned still holds
        /// DateTime's default value rather than null.
        /// </summary>
        private System.DateTime _Attempt_Date_and_Time;
        [Column("Attempt_Date_and_Time")]
        public System.DateTime Attempt_Date_and_Time
        {
            get { return _Attempt_Date_and_Time; }
            set { _Attempt_Date_and_Time = value; MarkColumnModified("Attempt_Date_and_Time"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        /// <summary>
        /// A plain bool has no null state, so an attempt row built without assigning this reads
        /// false.
        /// </summary>
        private bool _Was_Attempt_Successful;
        [Column("Was_Attempt_Successful")]
        public bool Was_Attempt_Successful
        {
            get { return _Was_Attempt_Successful; }
            set { _Was_Attempt_Successful = value; MarkColumnModified("Was_Attempt_Successful"); }
        }
    }
}
