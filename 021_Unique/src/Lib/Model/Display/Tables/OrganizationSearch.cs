/*
 * Maps rows of OrganizationSearch, each holding an organization's GUID, code, names, level, sort
 * position and inactive flag, together with its parent's GUID, name and level number. Level
 * numbers are bytes, as in OrgDatum and OrgLevel, and the parent-side columns are nullable so a
 * row can have no parent. No primary key is declared; every setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrganizationSearch")]
    [ExplicitColumns]
    [DisplayModel]
    public class OrganizationSearch : CairsDBRecord<OrganizationSearch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _ParentGUID;
        [Column("ParentGUID")]
        public System.Guid? ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }

        private string _Parent_Name;
        [Column("Parent_Name")]
        public string Parent_Name
        {
            get { return _Parent_Name; }
            set { _Parent_Name = value; MarkColumnModified("Parent_Name"); }
        }

        private string _Level_Name;
        [Column("Level_Name")]
        public string Level_Name
        {
            get { return _Level_Name; }
            set { _Level_Name = value; MarkColumnModified("Level_Name"); }
        }

        private string _Code;
        [Column("Code")]
        public string Code
        {
            get { return _Code; }
            set { _Code = value; MarkColumnModified("Code"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Abbreviation;
        [Column("Abbreviation")]
        public string Abbreviation
        {
            get { return _Abbreviation; }
            set { _Abbreviation = value; MarkColumnModified("Abbreviation"); }
        }

        /// <summary>
        /// Level_Number is a non-nullable byte from 0 to 255, while Parent_Level_Number is byte?
        /// and can be null; a lifted comparison such as Parent_Level_Number &lt; Level_Number
        /// yields false when the parent side is null.
        /// </summary>
        private byte _Level_Number;
        [Column("Level_Number")]
        public byte Level_Number
        {
            get { return _Level_Number; }
            set { _Level_Number = value; MarkColumnModified("Level_Number"); }
        }

        private byte? _Parent_Level_Number;
        [Column("Parent_Level_Number")]
        public byte? Parent_Level_Number
        {
            get { return _Parent_Level_Number; }
            set { _Parent_Level_Number = value; MarkColumnModified("Parent_Level_Number"); }
        }

        private int? _Sort_Position;
        [Column("Sort_Position")]
        public int? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }

        /// <summary>
        /// A plain bool, so a search record built in code reads as active until Inactive is set.
        /// </summary>
        private bool _Inactive;
        [Column("Inactive")]
        public bool Inactive
        {
            get { return _Inactive; }
            set { _Inactive = value; MarkColumnModified("Inactive"); }
        }
    }
}
