/*
 * Maps a row of ClassOfServiceName: a GUID key assigned in the constructor and one
 * Class_Of_Service_Name string. Each setter stores its value and then passes the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ClassOfServiceName")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ClassOfServiceName : CairsDBRecord<ClassOfServiceName>
    {
        public ClassOfServiceName()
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

        /// <summary>
        /// Here the column name has underscores while the table name ClassOfServiceName does not,
        /// the reverse of the restriction-name class.
        /// </summary>
        private string _Class_Of_Service_Name;
        [Column("Class_Of_Service_Name")]
        public string Class_Of_Service_Name
        {
            get { return _Class_Of_Service_Name; }
            set { _Class_Of_Service_Name = value; MarkColumnModified("Class_Of_Service_Name"); }
        }
    }
}
