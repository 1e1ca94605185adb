/*
 * Maps one row of DuplicateCallProject: a GUID key made in the constructor and a project start
 * date. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DuplicateCallProject")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DuplicateCallProject : CairsDBRecord<DuplicateCallProject>
    {
        public DuplicateCallProject()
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
        /// This is a non-nullable DateTime, so a start date that was never set reads as
        /// DateTime.MinValue, not null.
        /// </summary>
        private System.DateTime _Project_Start_Date;
        [Column("Project_Start_Date")]
        public System.DateTime Project_Start_Date
        {
            get { return _Project_Start_Date; }
            set { _Project_Start_Date = value; MarkColumnModified("Project_Start_Date"); }
        }
    }
}
