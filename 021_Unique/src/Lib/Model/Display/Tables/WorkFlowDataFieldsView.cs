/*
 * Maps rows of WorkFlowDataFieldsView, which lists group and field names with a required flag and
 * an int position for each WorkFlowWorkCenterAssocGUID. No PrimaryKey attribute is declared and no
 * constructor assigns a value. Values come only from loaded rows or explicit setters, each of
 * which reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowDataFieldsView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowDataFieldsView : CairsDBRecord<WorkFlowDataFieldsView>
    {
        private System.Guid _WorkFlowWorkCenterAssocGUID;
        [Column("WorkFlowWorkCenterAssocGUID")]
        public System.Guid WorkFlowWorkCenterAssocGUID
        {
            get { return _WorkFlowWorkCenterAssocGUID; }
            set { _WorkFlowWorkCenterAssocGUID = value; MarkColumnModified("WorkFlowWorkCenterAssocGUID"); }
        }

        private string _Group_Name;
        [Column("Group_Name")]
        public string Group_Name
        {
            get { return _Group_Name; }
            set { _Group_Name = value; MarkColumnModified("Group_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private bool _Required;
        [Column("Required")]
        public bool Required
        {
            get { return _Required; }
            set { _Required = value; MarkColumnModified("Required"); }
        }

        /// <summary>
        /// Position is a plain int that this class neither orders nor checks.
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
