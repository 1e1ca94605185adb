/*
 * Maps the TDMToVoipTranslationItems table, keyed on GUID, to a parent Guid and a pair of string
 * values. The constructor creates the key through the GUID setter, and every setter marks its
 * column after writing.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipTranslationItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipTranslationItem : CairsDBRecord<TDMToVoipTranslationItem>
    {
        public TDMToVoipTranslationItem()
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

        private System.Guid _TDMToVoipTranslationMainGuid;
        /// <summary>
        /// This is a plain Guid column. The class holds no reference to any translation main record
        /// and checks nothing about it.
        /// </summary>
        [Column("TDMToVoipTranslationMainGuid")]
        public System.Guid TDMToVoipTranslationMainGuid
        {
            get { return _TDMToVoipTranslationMainGuid; }
            set { _TDMToVoipTranslationMainGuid = value; MarkColumnModified("TDMToVoipTranslationMainGuid"); }
        }

        private string _OriginalValue;
        /// <summary>
        /// The class only stores the original and translated strings. Any lookup or matching
        /// between them happens elsewhere.
        /// </summary>
        [Column("OriginalValue")]
        public string OriginalValue
        {
            get { return _OriginalValue; }
            set { _OriginalValue = value; MarkColumnModified("OriginalValue"); }
        }

        private string _TranslatedValue;
        [Column("TranslatedValue")]
        public string TranslatedValue
        {
            get { return _TranslatedValue; }
            set { _TranslatedValue = value; MarkColumnModified("TranslatedValue"); }
        }
    }
}
