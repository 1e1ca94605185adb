/*
 * Maps Last911Directory rows to an NPoco record keyed by DirectoryLineGUID. This is the same
 * column name that Interface911NENA2LastGeneratedList carries, and its value is created in the
 * constructor because AutoIncrement is false.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Last911Directory")]
    [PrimaryKey("DirectoryLineGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Last911Directory : CairsDBRecord<Last911Directory>
    {
        public Last911Directory()
        {
            DirectoryLineGUID = Guid.NewGuid();
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// This is nullable, so a row with no stamp reads null rather than zero. Callers must check
        /// HasValue before reading Value.
        /// </summary>
        private long? _VersionStamp;
        [Column("VersionStamp")]
        public long? VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; MarkColumnModified("VersionStamp"); }
        }
    }
}
