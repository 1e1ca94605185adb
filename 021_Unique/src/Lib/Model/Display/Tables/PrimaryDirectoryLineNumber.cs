/*
 * Maps the PrimaryDirectoryLineNumber table with the same two columns as the listing record, GUID
 * and Directory_Number, but as a separate type bound to its own table.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PrimaryDirectoryLineNumber")]
    [ExplicitColumns]
    [DisplayModel]
    public class PrimaryDirectoryLineNumber : CairsDBRecord<PrimaryDirectoryLineNumber>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Directory_Number is a string, so leading zeros and separators are kept as given.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }
    }
}
