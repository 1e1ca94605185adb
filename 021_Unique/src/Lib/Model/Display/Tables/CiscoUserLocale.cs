/*
 * Maps a row of CiscoUserLocale: a GUID key generated in the constructor, a non-nullable
 * SwitchGUID, and a User_Locale string. Every setter stores its value and then calls
 * MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoUserLocale")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoUserLocale : CairsDBRecord<CiscoUserLocale>
    {
        public CiscoUserLocale()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// User_Locale is kept as raw text; no culture lookup or parsing is done when it is set.
        /// </summary>
        private string _User_Locale;
        [Column("User_Locale")]
        public string User_Locale
        {
            get { return _User_Locale; }
            set { _User_Locale = value; MarkColumnModified("User_Locale"); }
        }
    }
}
