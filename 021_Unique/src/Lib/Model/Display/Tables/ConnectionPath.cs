/*
 * Holds one row of ConnectionPath: a ConnectionGroupGUID, a Path_Number, Path_Information text,
 * four status flags and two miscellaneous text fields. No primary key is declared and no
 * constructor sets GUID. Each setter stores the value and then passes its column name to
 * MarkColumnModified. Even an assignment that does not change the value is reported.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectionPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPath : CairsDBRecord<ConnectionPath>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionGroupGUID;
        [Column("ConnectionGroupGUID")]
        public System.Guid ConnectionGroupGUID
        {
            get { return _ConnectionGroupGUID; }
            set { _ConnectionGroupGUID = value; MarkColumnModified("ConnectionGroupGUID"); }
        }

        /// <summary>
        /// Path_Number is a non-nullable int, so a path number that was never set reads as 0.
        /// </summary>
        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private string _Path_Information;
        [Column("Path_Information")]
        public string Path_Information
        {
            get { return _Path_Information; }
            set { _Path_Information = value; MarkColumnModified("Path_Information"); }
        }

        /// <summary>
        /// Reserved, Working, Protected and Loaded are plain bools, so each defaults to false and
        /// cannot hold null.
        /// </summary>
        private bool _Reserved;
        [Column("Reserved")]
        public bool Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }

        private bool _Working;
        [Column("Working")]
        public bool Working
        {
            get { return _Working; }
            set { _Working = value; MarkColumnModified("Working"); }
        }

        private bool _Protected;
        [Column("Protected")]
        public bool Protected
        {
            get { return _Protected; }
            set { _Protected = value; MarkColumnModified("Protected"); }
        }

        private bool _Loaded;
        [Column("Loaded")]
        public bool Loaded
        {
            get { return _Loaded; }
            set { _Loaded = value; MarkColumnModified("Loaded"); }
        }

        /// <summary>
        /// The setters of the two misc fields do no length or content check, so any string,
        /// including null, is stored as given.
        /// </summary>
        private string _Path_Misc_1;
        [Column("Path_Misc_1")]
        public string Path_Misc_1
        {
            get { return _Path_Misc_1; }
            set { _Path_Misc_1 = value; MarkColumnModified("Path_Misc_1"); }
        }

        private string _Path_Misc_2;
        [Column("Path_Misc_2")]
        public string Path_Misc_2
        {
            get { return _Path_Misc_2; }
            set { _Path_Misc_2 = value; MarkColumnModified("Path_Misc_2"); }
        }
    }
}
