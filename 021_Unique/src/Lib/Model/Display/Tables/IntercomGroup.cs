/*
 * Maps rows of IntercomGroup, giving a group under one switch a name and a description, keyed by a
 * GUID that the constructor creates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("IntercomGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class IntercomGroup : CairsDBRecord<IntercomGroup>
    {
        public IntercomGroup()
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
        /// SwitchGUID is non-nullable, so every group row carries a switch value; on a new instance
        /// it is the default Guid until assigned.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Intercom_Name and Description accept any string including null, and each setter marks
        /// its column through MarkColumnModified.
        /// </summary>
        private string _Intercom_Name;
        [Column("Intercom_Name")]
        public string Intercom_Name
        {
            get { return _Intercom_Name; }
            set { _Intercom_Name = value; MarkColumnModified("Intercom_Name"); }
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
