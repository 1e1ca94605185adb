/*
 * Maps the TDMToVoipLookupMain table, keyed on GUID, to a key and two string columns. The
 * constructor assigns a new Guid through the property, and each setter marks its column after
 * storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipLookupMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipLookupMain : CairsDBRecord<TDMToVoipLookupMain>
    {
        public TDMToVoipLookupMain()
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

        private string _Lookup_Table_Name;
        [Column("Lookup_Table_Name")]
        public string Lookup_Table_Name
        {
            get { return _Lookup_Table_Name; }
            set { _Lookup_Table_Name = value; MarkColumnModified("Lookup_Table_Name"); }
        }

        private string _SpreadsheetFieldAssociations;
        /// <summary>
        /// The field associations are held as a single string. This class does not parse it, so any
        /// structure inside it is handled elsewhere.
        /// </summary>
        [Column("SpreadsheetFieldAssociations")]
        public string SpreadsheetFieldAssociations
        {
            get { return _SpreadsheetFieldAssociations; }
            set { _SpreadsheetFieldAssociations = value; MarkColumnModified("SpreadsheetFieldAssociations"); }
        }
    }
}
