/*
 * Holds one row of SwitchClassOfService, with the same layout as the restriction record: a service
 * code string and description tied to one switch, plus an optional NameGuid. The constructor
 * creates the GUID key, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchClassOfService")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchClassOfService : CairsDBRecord<SwitchClassOfService>
    {
        /// <summary>
        /// AutoIncrement is off, so the key is generated on the client for every new instance.
        /// </summary>
        public SwitchClassOfService()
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

        private string _Class_Of_Service;
        [Column("Class_Of_Service")]
        public string Class_Of_Service
        {
            get { return _Class_Of_Service; }
            set { _Class_Of_Service = value; MarkColumnModified("Class_Of_Service"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// NameGuid may be null, unlike SwitchGUID, which always carries a Guid.
        /// </summary>
        private System.Guid? _NameGuid;
        [Column("NameGuid")]
        public System.Guid? NameGuid
        {
            get { return _NameGuid; }
            set { _NameGuid = value; MarkColumnModified("NameGuid"); }
        }
    }
}
