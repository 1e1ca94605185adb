/*
 * Maps rows of ImportFieldAssoc, which has the same project, source and destination columns as
 * ImportDependencyAssoc plus a DefaultValue text column. Keys come from Guid.NewGuid in the
 * constructor because the PrimaryKey attribute turns off auto-increment, and each setter hands its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportFieldAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportFieldAssoc : CairsDBRecord<ImportFieldAssoc>
    {
        public ImportFieldAssoc()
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

        private System.Guid _ImportProjGUID;
        [Column("ImportProjGUID")]
        public System.Guid ImportProjGUID
        {
            get { return _ImportProjGUID; }
            set { _ImportProjGUID = value; MarkColumnModified("ImportProjGUID"); }
        }

        private string _SrcField;
        [Column("SrcField")]
        public string SrcField
        {
            get { return _SrcField; }
            set { _SrcField = value; MarkColumnModified("SrcField"); }
        }

        private string _DestField;
        [Column("DestField")]
        public string DestField
        {
            get { return _DestField; }
            set { _DestField = value; MarkColumnModified("DestField"); }
        }

        /// <summary>
        /// DefaultValue is kept as a plain string, with no parsing or type conversion in this
        /// class; null is allowed.
        /// </summary>
        private string _DefaultValue;
        [Column("DefaultValue")]
        public string DefaultValue
        {
            get { return _DefaultValue; }
            set { _DefaultValue = value; MarkColumnModified("DefaultValue"); }
        }
    }
}
