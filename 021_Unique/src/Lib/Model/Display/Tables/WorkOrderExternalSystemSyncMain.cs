/*
 * Maps one row of the WorkOrderExternalSystemSyncMain table: a system's name, numeric type, URL,
 * user name, password and description, keyed by a GUID that each new instance creates for itself.
 * Every setter first stores the value in a private field and then passes the column's name to
 * MarkColumnModified, which comes from the CairsDBRecord base class. Because the class is marked
 * ExplicitColumns, only properties that carry a Column attribute are mapped.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderExternalSystemSyncMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderExternalSystemSyncMain : CairsDBRecord<WorkOrderExternalSystemSyncMain>
    {
        public WorkOrderExternalSystemSyncMain()
        {
            // The assignment goes through the property rather than the field. A freshly built
            // record therefore already has GUID reported as modified, and it holds a new random
            // value that differs for every instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _System_Name;
        [Column("System_Name")]
        public string System_Name
        {
            get { return _System_Name; }
            set { _System_Name = value; MarkColumnModified("System_Name"); }
        }

        /// <summary>
        /// Held as a byte, so only values from 0 to 255 fit. No meaning is attached to the numbers
        /// here.
        /// </summary>
        private byte _System_Type;
        [Column("System_Type")]
        public byte System_Type
        {
            get { return _System_Type; }
            set { _System_Type = value; MarkColumnModified("System_Type"); }
        }

        private string _URL;
        [Column("URL")]
        public string URL
        {
            get { return _URL; }
            set { _URL = value; MarkColumnModified("URL"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Stored and change-tracked exactly like the other string columns. The setter stores the
        /// value as given, with no transformation.
        /// </summary>
        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
