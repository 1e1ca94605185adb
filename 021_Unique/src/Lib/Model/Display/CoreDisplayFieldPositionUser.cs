/*
 * Maps a per-user display position for one standard field on one display, stored in
 * CoreDisplayFieldPositionUser. The declared primary key is UserGUID, DisplayGUID and
 * Standard_Field_Name together, so a row is identified by user, display and field. The GUID the
 * constructor generates is an ordinary column, not part of that key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreDisplayFieldPositionUser")]
    [PrimaryKey("UserGUID,DisplayGUID,Standard_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreDisplayFieldPositionUser : CairsDBRecord<CoreDisplayFieldPositionUser>
    {
        #region Constructor

        public CoreDisplayFieldPositionUser()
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

        /// <summary>
        /// This is part of the composite key, so it needs a value before the row is saved or looked
        /// up. The constructor leaves it null.
        /// </summary>
        private string _Standard_Field_Name;
        [Column]
        public string Standard_Field_Name
        {
            get { return _Standard_Field_Name; }
            set { _Standard_Field_Name = value; MarkColumnModified("Standard_Field_Name"); }
        }

        /// <summary>
        /// A plain int with no range check, which is 0 on a new instance until assigned.
        /// </summary>
        private int _Display_Position;
        [Column]
        public int Display_Position
        {
            get { return _Display_Position; }
            set { _Display_Position = value; MarkColumnModified("Display_Position"); }
        }

        #endregion Database Columns

        #region Foreign Records

        /// <summary>
        /// Only DisplayGUID has a foreign record in this class; UserGUID has none.
        /// </summary>
        [ForeignKey(SourceColumn = "DisplayGUID", TargetTable = "CoreDisplayKey", TargetColumn = "GUID")]
        [Ignore]
        public CoreDisplayKey DisplayRecord { get; set; }

        #endregion Foreign Records

    }
}
