/*
 * Maps the TDMToVoipAssociationMain table, keyed on GUID, to a name string and three Guid
 * references. The constructor assigns a new Guid key through the setter, so the key column is
 * marked modified. Every other setter follows the same store-then-MarkColumnModified pattern.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipAssociationMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipAssociationMain : CairsDBRecord<TDMToVoipAssociationMain>
    {
        public TDMToVoipAssociationMain()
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

        private string _Association_Set;
        [Column("Association_Set")]
        public string Association_Set
        {
            get { return _Association_Set; }
            set { _Association_Set = value; MarkColumnModified("Association_Set"); }
        }

        private System.Guid _From_SwitchGuid;
        /// <summary>
        /// From_SwitchGuid and To_SwitchGuid are non-nullable, so they always hold some Guid value.
        /// Only LookupMainGuid can be left empty.
        /// </summary>
        [Column("From_SwitchGuid")]
        public System.Guid From_SwitchGuid
        {
            get { return _From_SwitchGuid; }
            set { _From_SwitchGuid = value; MarkColumnModified("From_SwitchGuid"); }
        }

        private System.Guid _To_SwitchGuid;
        [Column("To_SwitchGuid")]
        public System.Guid To_SwitchGuid
        {
            get { return _To_SwitchGuid; }
            set { _To_SwitchGuid = value; MarkColumnModified("To_SwitchGuid"); }
        }

        private System.Guid? _LookupMainGuid;
        /// <summary>
        /// A null here is stored as a missing value, so code reading it must handle the case where
        /// no lookup is attached.
        /// </summary>
        [Column("LookupMainGuid")]
        public System.Guid? LookupMainGuid
        {
            get { return _LookupMainGuid; }
            set { _LookupMainGuid = value; MarkColumnModified("LookupMainGuid"); }
        }
    }
}
