/*
 * Maps the Version table, keyed on the Version_Number string, with setters that store each value
 * and report the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Inside this namespace the name Version resolves to this class ahead of System.Version, which
    /// the using directive brings in.
    /// </summary>
    [Serializable]
    [TableName("Version")]
    [PrimaryKey("Version_Number", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Version : CairsDBRecord<Version>
    {
        private string _Version_Number;
        [Column("Version_Number")]
        public string Version_Number
        {
            get { return _Version_Number; }
            set { _Version_Number = value; MarkColumnModified("Version_Number"); }
        }

        private System.DateTime _Conversion_Date;
        [Column("Conversion_Date")]
        public System.DateTime Conversion_Date
        {
            get { return _Conversion_Date; }
            set { _Conversion_Date = value; MarkColumnModified("Conversion_Date"); }
        }

        /// <summary>
        /// Require_System_Init is nullable, so null, false and true are three separate states.
        /// </summary>
        private bool? _Require_System_Init;
        [Column("Require_System_Init")]
        public bool? Require_System_Init
        {
            get { return _Require_System_Init; }
            set { _Require_System_Init = value; MarkColumnModified("Require_System_Init"); }
        }
    }
}
