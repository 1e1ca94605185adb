/*
 * Maps one row of the ControlNumberAutomaticCreationLog table, which holds a process start time
 * with created and expired totals. Each setter stores its value and then passes the column name to
 * MarkColumnModified from the CairsDBRecord base, so the string literal has to match the column
 * exactly.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("ControlNumberAutomaticCreationLog")]
    [PrimaryKey("Process_Start_Date", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class ControlNumberAutomaticCreationLog : CairsDBRecord<ControlNumberAutomaticCreationLog>
    {
        #region Constructor

        /// <summary>
        /// Process_Start_Date is the primary key, but the constructor still draws a fresh GUID
        /// through the property setter, so GUID is already marked modified on a new instance.
        /// </summary>
        public ControlNumberAutomaticCreationLog()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private DateTime _Process_Start_Date;
        [Column]
        public DateTime Process_Start_Date
        {
            get { return _Process_Start_Date; }
            set { _Process_Start_Date = value; MarkColumnModified("Process_Start_Date"); }
        }

        private int _Total_Created;
        [Column]
        public int Total_Created
        {
            get { return _Total_Created; }
            set { _Total_Created = value; MarkColumnModified("Total_Created"); }
        }

        private int _Total_Expired;
        [Column]
        public int Total_Expired
        {
            get { return _Total_Expired; }
            set { _Total_Expired = value; MarkColumnModified("Total_Expired"); }
        }

        #endregion Database Columns


    }
}
