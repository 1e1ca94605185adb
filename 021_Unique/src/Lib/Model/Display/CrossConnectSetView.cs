/*
 * Carries rows for the cross connect set report, combining a port, an assignment, a set main
 * record and its port by GUID. Unlike the other models here, it has no PrimaryKey attribute and no
 * ForeignKey record properties. Nothing in this class loads the related records.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    // This model is for making the cross connect set report, but it is not
    // really a view, just named that in the pre-existing SQL code.
    // It is just a joined model.

    [TableName("CrossConnectSetView")]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CrossConnectSetView : CairsDBRecord<CrossConnectSetView>
    {
        #region Constructor 

        /// <summary>
        /// The fresh GUID is set through the setter as in the keyed models, even though GUID is not
        /// declared as a key for this class.
        /// </summary>
        public CrossConnectSetView()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// PortGUID and SetMainPortGUID are nullable while AssignmentGUID and SetMainGUID are not,
        /// so a row may lack either port.
        /// </summary>
        private Guid? _PortGUID;
        [Column]
        public Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        private Guid _AssignmentGUID;
        [Column]
        public Guid AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private Guid _SetMainGUID;
        [Column]
        public Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private Guid? _SetMainPortGUID;
        [Column]
        public Guid? SetMainPortGUID
        {
            get { return _SetMainPortGUID; }
            set { _SetMainPortGUID = value; MarkColumnModified("SetMainPortGUID"); }
        }

        #endregion Database Columns

    }
}
