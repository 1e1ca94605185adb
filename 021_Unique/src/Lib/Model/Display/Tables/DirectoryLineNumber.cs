/*
 * Holds one row of DirectoryLineNumber, pairing a GUID with its directory number text and an
 * optional switch GUID. No key or constructor is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryLineNumber")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryLineNumber : CairsDBRecord<DirectoryLineNumber>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// This is nullable, so a number with no switch reads as null. The directory number itself
        /// is a string and may also be null.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
