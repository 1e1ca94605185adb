/*
 * Maps rows of ImportCoreDataSwitchFeatureCodeLookup, a table keyed by a client-made GUID that
 * pairs a CodeGUID with an XMLFileCodeGUID, and each setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportCoreDataSwitchFeatureCodeLookup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportCoreDataSwitchFeatureCodeLookup : CairsDBRecord<ImportCoreDataSwitchFeatureCodeLookup>
    {
        public ImportCoreDataSwitchFeatureCodeLookup()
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
        /// Both link columns are non-nullable Guids, so a new instance holds the default Guid in
        /// each until they are set; the constructor fills in only the key.
        /// </summary>
        private System.Guid _CodeGUID;
        [Column("CodeGUID")]
        public System.Guid CodeGUID
        {
            get { return _CodeGUID; }
            set { _CodeGUID = value; MarkColumnModified("CodeGUID"); }
        }

        private System.Guid _XMLFileCodeGUID;
        [Column("XMLFileCodeGUID")]
        public System.Guid XMLFileCodeGUID
        {
            get { return _XMLFileCodeGUID; }
            set { _XMLFileCodeGUID = value; MarkColumnModified("XMLFileCodeGUID"); }
        }
    }
}
