/*
 * Maps CoreDisplaySystem rows, which give a Visible flag for one standard field on one display,
 * with no user or profile part. The key is DisplayGUID plus Standard_Field_Name, so the generated
 * GUID is not what identifies a row. Each setter hands its column name to MarkColumnModified after
 * storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreDisplaySystem")]
    [PrimaryKey("DisplayGUID,Standard_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreDisplaySystem : CairsDBRecord<CoreDisplaySystem>
    {
        #region Constructor

        public CoreDisplaySystem()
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
        /// Only a Visible flag is kept at this level, with no Read_Only column as
        /// CoreDisplayProfile has. It is false until set.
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
