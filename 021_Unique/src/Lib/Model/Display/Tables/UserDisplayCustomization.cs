/*
 * Holds one row of UserDisplayCustomization: a per-user setting for one field of one table under a
 * display key. It records whether the field is visible, its position, an optional width and an
 * optional hidden-in-search flag. Unlike the certificate records it has no constructor, so nothing
 * is generated and the caller must set every key column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is composite: the four column names in this attribute string, listed in a different
    /// order from the properties, together identify a row. Two records that agree on all four
    /// therefore refer to the same row.
    /// </summary>
    [Serializable]
    [TableName("UserDisplayCustomization")]
    [PrimaryKey("DisplayKey,Field_Name,Table_Name,UserGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserDisplayCustomization : CairsDBRecord<UserDisplayCustomization>
    {
        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _DisplayKey;
        [Column("DisplayKey")]
        public string DisplayKey
        {
            get { return _DisplayKey; }
            set { _DisplayKey = value; MarkColumnModified("DisplayKey"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private bool _Visible;
        [Column("Visible")]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }

        /// <summary>
        /// Position is a plain int and reads 0 until assigned; Column_Width below is nullable, so
        /// null leaves the width unset.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private int? _Column_Width;
        [Column("Column_Width")]
        public int? Column_Width
        {
            get { return _Column_Width; }
            set { _Column_Width = value; MarkColumnModified("Column_Width"); }
        }

        /// <summary>
        /// Nullable, so a row can leave Hidden_In_Search unset, apart from both true and false.
        /// </summary>
        private bool? _Hidden_In_Search;
        [Column("Hidden_In_Search")]
        public bool? Hidden_In_Search
        {
            get { return _Hidden_In_Search; }
            set { _Hidden_In_Search = value; MarkColumnModified("Hidden_In_Search"); }
        }
    }
}
