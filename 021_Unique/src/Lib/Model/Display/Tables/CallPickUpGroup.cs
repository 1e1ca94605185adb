/*
 * Maps a CallPickUpGroup row holding a name and description under a switch GUID, keyed by its own
 * GUID, which the constructor fills with Guid.NewGuid(). Because the key is declared with
 * AutoIncrement = false, the GUID set here, or any value assigned later, is the key value rather
 * than one the database generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickUpGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpGroup : CairsDBRecord<CallPickUpGroup>
    {
        public CallPickUpGroup()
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

        /// <summary>
        /// SwitchGUID is non-nullable, so an unset instance holds Guid.Empty here, not null.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Call_Pickup_Name;
        [Column("Call_Pickup_Name")]
        public string Call_Pickup_Name
        {
            get { return _Call_Pickup_Name; }
            set { _Call_Pickup_Name = value; MarkColumnModified("Call_Pickup_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
