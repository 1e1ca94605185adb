/*
 * Maps CoreDisplayProfile rows, which hold Visible and Read_Only flags for one standard field on
 * one display under one profile. The primary key is ProfileGUID, DisplayGUID and
 * Standard_Field_Name together, and the GUID the constructor generates is a separate column.
 * ProfileGUID and DisplayGUID each have a ForeignKey record property, pointing at Profile_Main and
 * CoreDisplayKey.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreDisplayProfile")]
    [PrimaryKey("ProfileGUID,DisplayGUID,Standard_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreDisplayProfile : CairsDBRecord<CoreDisplayProfile>
    {
        #region Constructor

        public CoreDisplayProfile()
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

        private Guid _ProfileGUID;
        [Column]
        public Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        private Guid _DisplayGUID;
        [Column]
        public Guid DisplayGUID
        {
            get { return _DisplayGUID; }
            set { _DisplayGUID = value; MarkColumnModified("DisplayGUID"); }
        }

        /// <summary>
        /// This key part is matched together with ProfileGUID and DisplayGUID. It starts null, so a
        /// new row needs it set before saving.
        /// </summary>
        private string _Standard_Field_Name;
        [Column]
        public string Standard_Field_Name
        {
            get { return _Standard_Field_Name; }
            set { _Standard_Field_Name = value; MarkColumnModified("Standard_Field_Name"); }
        }

        /// <summary>
        /// Both bool flags are false on a new instance, so a row saved without setting them stores
        /// false for each.
        /// </summary>
        private bool _Visible;
        [Column]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }

        private bool _Read_Only;
        [Column]
        public bool Read_Only
        {
            get { return _Read_Only; }
            set { _Read_Only = value; MarkColumnModified("Read_Only"); }
        }

        #endregion Database Columns

        #region Foreign Records

        /// <summary>
        /// Unlike CoreDisplaySystem and CoreDisplayUser, this table also links out to Profile_Main.
        /// </summary>
        [ForeignKey(SourceColumn = "ProfileGUID", TargetTable = "Profile_Main", TargetColumn = "GUID")]
        [Ignore]
        public Profile_Main ProfileRecord { get; set; }

        [ForeignKey(SourceColumn = "DisplayGUID", TargetTable = "CoreDisplayKey", TargetColumn = "GUID")]
        [Ignore]
        public CoreDisplayKey DisplayRecord { get; set; }

        #endregion Foreign Records

    }
}
