/*
 * Maps a row of Interface911_ColumnMapping, tying an Interface911GUID value and an index to a
 * table and field name, a Set_Value, and source and field name pairs for three named sources. Its
 * key property and column are both spelled Guid rather than GUID, and the constructor fills the
 * key with a new value that the setter marks as modified. Every setter passes its exact column
 * string to MarkColumnModified, so that string must stay in step with the Column attribute above
 * it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Interface911_ColumnMapping")]
    [PrimaryKey("Guid", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template911_ColumnMapping : CairsDBRecord<Template911_ColumnMapping>
    {
        public Template911_ColumnMapping()
        {
            // The property is named Guid and typed System.Guid, so under the C# rule for a member
            // sharing its type's name, Guid.NewGuid() here still binds to the static method on
            // System.Guid rather than to the property.
            Guid = Guid.NewGuid();
        }

        private System.Guid _Guid;
        [Column("Guid")]
        public System.Guid Guid
        {
            get { return _Guid; }
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private System.Guid _Interface911GUID;
        [Column("Interface911GUID")]
        public System.Guid Interface911GUID
        {
            get { return _Interface911GUID; }
            set { _Interface911GUID = value; MarkColumnModified("Interface911GUID"); }
        }

        /// <summary>
        /// Index_911 is a string, so if rows are ordered by it the order is by text, where "10"
        /// comes before "9".
        /// </summary>
        private string _Index_911;
        [Column("Index_911")]
        public string Index_911
        {
            get { return _Index_911; }
            set { _Index_911 = value; MarkColumnModified("Index_911"); }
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

        /// <summary>
        /// Set_Value is a separate text column beside Table_Name and Field_Name; nothing in this
        /// class decides which of them is used.
        /// </summary>
        private string _Set_Value;
        [Column("Set_Value")]
        public string Set_Value
        {
            get { return _Set_Value; }
            set { _Set_Value = value; MarkColumnModified("Set_Value"); }
        }

        /// <summary>
        /// The Cisco, AS5300 and CALTETIX columns come in source and field name pairs, each a
        /// separate string with no check linking the two halves.
        /// </summary>
        private string _Cisco_Source_Name;
        [Column("Cisco_Source_Name")]
        public string Cisco_Source_Name
        {
            get { return _Cisco_Source_Name; }
            set { _Cisco_Source_Name = value; MarkColumnModified("Cisco_Source_Name"); }
        }

        private string _Cisco_Field_Name;
        [Column("Cisco_Field_Name")]
        public string Cisco_Field_Name
        {
            get { return _Cisco_Field_Name; }
            set { _Cisco_Field_Name = value; MarkColumnModified("Cisco_Field_Name"); }
        }

        private string _AS5300_Source_Name;
        [Column("AS5300_Source_Name")]
        public string AS5300_Source_Name
        {
            get { return _AS5300_Source_Name; }
            set { _AS5300_Source_Name = value; MarkColumnModified("AS5300_Source_Name"); }
        }

        private string _AS5300_Field_Name;
        [Column("AS5300_Field_Name")]
        public string AS5300_Field_Name
        {
            get { return _AS5300_Field_Name; }
            set { _AS5300_Field_Name = value; MarkColumnModified("AS5300_Field_Name"); }
        }

        private string _CALTETIX_Source_Name;
        [Column("CALTETIX_Source_Name")]
        public string CALTETIX_Source_Name
        {
            get { return _CALTETIX_Source_Name; }
            set { _CALTETIX_Source_Name = value; MarkColumnModified("CALTETIX_Source_Name"); }
        }

        private string _CALTETIX_Field_Name;
        [Column("CALTETIX_Field_Name")]
        public string CALTETIX_Field_Name
        {
            get { return _CALTETIX_Field_Name; }
            set { _CALTETIX_Field_Name = value; MarkColumnModified("CALTETIX_Field_Name"); }
        }
    }
}
