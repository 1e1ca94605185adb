/*
 * Maps a WorkFlowWorkCenterAttachmentDef row that holds a schema key, a caption and two nullable
 * flags for one WorkFlowWorkCenterAssocGUID. Its key is GUID, SchemaKey and
 * WorkFlowWorkCenterAssocGUID together, and no constructor generates the GUID, so the caller
 * supplies all three key values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowWorkCenterAttachmentDef")]
    [PrimaryKey("GUID,SchemaKey,WorkFlowWorkCenterAssocGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowWorkCenterAttachmentDef : CairsDBRecord<WorkFlowWorkCenterAttachmentDef>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _WorkFlowWorkCenterAssocGUID;
        [Column("WorkFlowWorkCenterAssocGUID")]
        public System.Guid WorkFlowWorkCenterAssocGUID
        {
            get { return _WorkFlowWorkCenterAssocGUID; }
            set { _WorkFlowWorkCenterAssocGUID = value; MarkColumnModified("WorkFlowWorkCenterAssocGUID"); }
        }

        /// <summary>
        /// SchemaKey is part of the composite key, so a null or edited string changes which stored
        /// row this object identifies.
        /// </summary>
        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private string _Caption;
        [Column("Caption")]
        public string Caption
        {
            get { return _Caption; }
            set { _Caption = value; MarkColumnModified("Caption"); }
        }

        /// <summary>
        /// Require and Available are bool?, so null is separate from false. A test such as Require
        /// == true counts a null as not required.
        /// </summary>
        private bool? _Require;
        [Column("Require")]
        public bool? Require
        {
            get { return _Require; }
            set { _Require = value; MarkColumnModified("Require"); }
        }

        private bool? _Available;
        [Column("Available")]
        public bool? Available
        {
            get { return _Available; }
            set { _Available = value; MarkColumnModified("Available"); }
        }
    }
}
