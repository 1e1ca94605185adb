/*
 * Maps one row of the "Switch HiPath COS Feature" table to an object holding a key, a feature
 * name, two feature code strings and three yes/no flags. Each setter stores its value and then
 * passes its column name to MarkColumnModified on the CairsDBRecord base, so the base is told
 * about every assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name contains spaces and differs from the class name, so renaming the class does
    /// not change which table is used. ExplicitColumns means only members marked [Column] are
    /// mapped.
    /// </summary>
    [Serializable]
    [TableName("Switch HiPath COS Feature")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHiPathCOSFeature : CairsDBRecord<SwitchHiPathCOSFeature>
    {
        /// <summary>
        /// AutoIncrement = false means the database does not supply the key, so the constructor
        /// assigns a fresh Guid. Because the assignment goes through the setter, GUID is marked
        /// modified as soon as the object is built.
        /// </summary>
        public SwitchHiPathCOSFeature()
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

        private string _COS_Feature_Name;
        /// <summary>
        /// The string passed to MarkColumnModified repeats the Column name; if one is renamed
        /// without the other, the two no longer agree.
        /// </summary>
        [Column("COS_Feature_Name")]
        public string COS_Feature_Name
        {
            get { return _COS_Feature_Name; }
            set { _COS_Feature_Name = value; MarkColumnModified("COS_Feature_Name"); }
        }

        private string _Add_Feature_Code;
        [Column("Add_Feature_Code")]
        public string Add_Feature_Code
        {
            get { return _Add_Feature_Code; }
            set { _Add_Feature_Code = value; MarkColumnModified("Add_Feature_Code"); }
        }

        private string _Delete_Feature_Code;
        [Column("Delete_Feature_Code")]
        public string Delete_Feature_Code
        {
            get { return _Delete_Feature_Code; }
            set { _Delete_Feature_Code = value; MarkColumnModified("Delete_Feature_Code"); }
        }

        private bool _Voice;
        /// <summary>
        /// Voice, Fax and Data are non-nullable bool, so each flag can only hold true or false
        /// here.
        /// </summary>
        [Column("Voice")]
        public bool Voice
        {
            get { return _Voice; }
            set { _Voice = value; MarkColumnModified("Voice"); }
        }

        private bool _Fax;
        [Column("Fax")]
        public bool Fax
        {
            get { return _Fax; }
            set { _Fax = value; MarkColumnModified("Fax"); }
        }

        private bool _Data;
        [Column("Data")]
        public bool Data
        {
            get { return _Data; }
            set { _Data = value; MarkColumnModified("Data"); }
        }
    }
}
