/*
 * Maps one TypeOfService row. It holds a name, a string ID, a description, a Mission_Funded flag
 * and an optional import charge type override. The GUID key is created in the constructor, and
 * each setter passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TypeOfService")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TypeOfService : CairsDBRecord<TypeOfService>
    {
        public TypeOfService()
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

        private string _Type_of_Service_Name;
        [Column("Type_of_Service_Name")]
        public string Type_of_Service_Name
        {
            get { return _Type_of_Service_Name; }
            set { _Type_of_Service_Name = value; MarkColumnModified("Type_of_Service_Name"); }
        }

        /// <summary>
        /// Type_of_Service_ID is a string kept apart from the GUID key; nothing here makes it
        /// unique or non-empty.
        /// </summary>
        private string _Type_of_Service_ID;
        [Column("Type_of_Service_ID")]
        public string Type_of_Service_ID
        {
            get { return _Type_of_Service_ID; }
            set { _Type_of_Service_ID = value; MarkColumnModified("Type_of_Service_ID"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Non-nullable, so an unset flag reads as false.
        /// </summary>
        private bool _Mission_Funded;
        [Column("Mission_Funded")]
        public bool Mission_Funded
        {
            get { return _Mission_Funded; }
            set { _Mission_Funded = value; MarkColumnModified("Mission_Funded"); }
        }

        /// <summary>
        /// A nullable byte: null means no override is stored, which differs from an override of 0.
        /// A set value lies in 0 to 255.
        /// </summary>
        private byte? _Import_Charge_Type_Override;
        [Column("Import_Charge_Type_Override")]
        public byte? Import_Charge_Type_Override
        {
            get { return _Import_Charge_Type_Override; }
            set { _Import_Charge_Type_Override = value; MarkColumnModified("Import_Charge_Type_Override"); }
        }
    }
}
