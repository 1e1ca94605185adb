/*
 * Maps one row of ConnectivityFirstPath into three properties, each setter storing its value and
 * then passing that column's name to MarkColumnModified inherited from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectivityFirstPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityFirstPath : CairsDBRecord<ConnectivityFirstPath>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _First_Connection_Name;
        [Column("First_Connection_Name")]
        public string First_Connection_Name
        {
            get { return _First_Connection_Name; }
            set { _First_Connection_Name = value; MarkColumnModified("First_Connection_Name"); }
        }

        /// <summary>
        /// A plain int rather than the int? used for Path_Number in the import records, so this
        /// property cannot represent NULL, and an unassigned instance reads 0.
        /// </summary>
        private int _First_Path_Number;
        [Column("First_Path_Number")]
        public int First_Path_Number
        {
            get { return _First_Path_Number; }
            set { _First_Path_Number = value; MarkColumnModified("First_Path_Number"); }
        }
    }
}
