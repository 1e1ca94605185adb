/*
 * Maps one WorkFlowFieldAssociation row, which pairs a WorkFlowWorkCenterAssocGUID with a
 * WorkFlowCustomFieldGUID and adds a required flag and a position. The row is keyed by a GUID that
 * the constructor generates, because AutoIncrement = false tells NPoco the key value comes from
 * the object. Each setter stores its value and then passes MarkColumnModified the same name that
 * its Column attribute gives.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowFieldAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowFieldAssociation : CairsDBRecord<WorkFlowFieldAssociation>
    {
        /// <summary>
        /// The key is set through the property, not the field, so GUID is already reported as
        /// modified on every new instance. A later assignment, such as the stored key of a row read
        /// back, replaces the generated value.
        /// </summary>
        public WorkFlowFieldAssociation()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// The column name appears twice, once in the Column attribute and once in the
        /// MarkColumnModified call. The two strings must change together, or a change is recorded
        /// under a name that no mapped column has.
        /// </summary>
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

        private System.Guid _WorkFlowCustomFieldGUID;
        [Column("WorkFlowCustomFieldGUID")]
        public System.Guid WorkFlowCustomFieldGUID
        {
            get { return _WorkFlowCustomFieldGUID; }
            set { _WorkFlowCustomFieldGUID = value; MarkColumnModified("WorkFlowCustomFieldGUID"); }
        }

        private bool _Required;
        [Column("Required")]
        public bool Required
        {
            get { return _Required; }
            set { _Required = value; MarkColumnModified("Required"); }
        }

        /// <summary>
        /// Position is a plain int, so an instance whose position is never set carries 0. Nothing
        /// here rejects duplicate or negative positions.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }
    }
}
