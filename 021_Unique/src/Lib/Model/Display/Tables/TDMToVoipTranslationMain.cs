/*
 * Maps one row of the TDMToVoipTranslationMain table, a GUID key and a translation table name,
 * with each setter storing its value and then passing the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipTranslationMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipTranslationMain : CairsDBRecord<TDMToVoipTranslationMain>
    {
        public TDMToVoipTranslationMain()
        {
            // The key is declared with AutoIncrement = false, so the id is created here, and going
            // through the property also marks GUID as modified on every new instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Translation_Table_Name;
        [Column("Translation_Table_Name")]
        public string Translation_Table_Name
        {
            get { return _Translation_Table_Name; }
            set { _Translation_Table_Name = value; MarkColumnModified("Translation_Table_Name"); }
        }
    }
}
