/*
 * Maps CoreDisplayUser rows, a per-user Visible flag for one standard field on one display. Rows
 * are keyed by UserGUID, DisplayGUID and Standard_Field_Name together. That is the same key shape
 * as CoreDisplayFieldPositionUser, which holds positions instead of visibility. The constructor's
 * fresh GUID goes through the setter and is marked modified, though it is not part of the key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreDisplayUser")]
    [PrimaryKey("UserGUID,DisplayGUID,Standard_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreDisplayUser : CairsDBRecord<CoreDisplayUser>
    {
        #region Constructor

        public CoreDisplayUser()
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
        /// No foreign record property is declared for this column, only for DisplayGUID.
        /// </summary>
        private Guid _UserGUID;
        [Column]
        public Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private Guid _DisplayGUID;
        [Column]
        public Guid DisplayGUID
        {
            get { return _DisplayGUID; }
            set { _DisplayGUID = value; MarkColumnModified("DisplayGUID"); }
        }

        private string _Standard_Field_Name;
        [Column]
        public string Standard_Field_Name
        {
            get { return _Standard_Field_Name; }
            set { _Standard_Field_Name = value; MarkColumnModified("Standard_Field_Name"); }
        }

        /// <summary>
        /// Starts false on a new instance, and only an explicit assignment marks it modified.
        /// </summary>
        private bool _Visible;
        [Column]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }

        #endregion Database Columns

        #region Foreign Records

        [ForeignKey(SourceColumn = "DisplayGUID", TargetTable = "CoreDisplayKey", TargetColumn = "GUID")]
        [Ignore]
        public CoreDisplayKey DisplayRecord { get; set; }

        #endregion Foreign Records

    }
}
