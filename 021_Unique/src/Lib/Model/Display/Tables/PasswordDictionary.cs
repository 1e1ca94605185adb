/*
 * Maps the PasswordDictionary table, with one row per Forbidden_Word string, which is also the
 * primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement is off and no constructor sets the key, so the caller must fill Forbidden_Word
    /// before inserting.
    /// </summary>
    [Serializable]
    [TableName("PasswordDictionary")]
    [PrimaryKey("Forbidden_Word", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PasswordDictionary : CairsDBRecord<PasswordDictionary>
    {
        private string _Forbidden_Word;
        [Column("Forbidden_Word")]
        public string Forbidden_Word
        {
            get { return _Forbidden_Word; }
            set { _Forbidden_Word = value; MarkColumnModified("Forbidden_Word"); }
        }
    }
}
