/*
 * Maps a row of CiscoSingleButtonBarge: a constructor-assigned GUID key, a non-nullable SwitchGUID
 * and a single string column. Each setter stores its value and then names its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoSingleButtonBarge")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoSingleButtonBarge : CairsDBRecord<CiscoSingleButtonBarge>
    {
        public CiscoSingleButtonBarge()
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
        /// The property name, the Column attribute and the MarkColumnModified argument all spell
        /// Single_Button_Barge. The text is kept as given, with no validation against any list of
        /// allowed values.
        /// </summary>
        private string _Single_Button_Barge;
        [Column("Single_Button_Barge")]
        public string Single_Button_Barge
        {
            get { return _Single_Button_Barge; }
            set { _Single_Button_Barge = value; MarkColumnModified("Single_Button_Barge"); }
        }
    }
}
