/*
 * Maps the WorkFlowComponentAssociation table, keyed on a GUID that the constructor creates with
 * Guid.NewGuid. Each row links a WorkFlowWorkCenterAssocGUID to one byte-coded Data_Component,
 * with a required flag and an int position. Setters store each value and pass the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowComponentAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowComponentAssociation : CairsDBRecord<WorkFlowComponentAssociation>
    {
        public WorkFlowComponentAssociation()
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

        private System.Guid _WorkFlowWorkCenterAssocGUID;
        [Column("WorkFlowWorkCenterAssocGUID")]
        public System.Guid WorkFlowWorkCenterAssocGUID
        {
            get { return _WorkFlowWorkCenterAssocGUID; }
            set { _WorkFlowWorkCenterAssocGUID = value; MarkColumnModified("WorkFlowWorkCenterAssocGUID"); }
        }

        /// <summary>
        /// Data_Component is a byte, so only codes 0 through 255 fit, and their meanings are not
        /// defined here.
        /// </summary>
        private byte _Data_Component;
        [Column("Data_Component")]
        public byte Data_Component
        {
            get { return _Data_Component; }
            set { _Data_Component = value; MarkColumnModified("Data_Component"); }
        }

        private bool _Required;
        [Column("Required")]
        public bool Required
        {
            get { return _Required; }
            set { _Required = value; MarkColumnModified("Required"); }
        }

        /// <summary>
        /// Position is a plain int, and this class does not check for duplicates or gaps among
        /// rows.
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
