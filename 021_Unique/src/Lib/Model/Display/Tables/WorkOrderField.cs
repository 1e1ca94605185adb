/*
 * Maps one row of the WorkOrderField table: a named standard field for an order and table, with
 * its value, an extended value, and the IsOptional and IsComponent flags. Rows are identified by
 * the three-part key of OrderGUID, Standard_Field_Name and Table_Name, not by the GUID column.
 * Each setter stores its value and then reports its column through MarkColumnModified. No
 * constructor sets defaults, so GUIDs start as Guid.Empty, strings as null and IsOptional as
 * false.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderField")]
    [PrimaryKey("OrderGUID,Standard_Field_Name,Table_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderField : CairsDBRecord<WorkOrderField>
    {
        /// <summary>
        /// Here GUID is an ordinary mapped column, not part of the key, and nothing in the class
        /// assigns it a value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Standard_Field_Name;
        [Column("Standard_Field_Name")]
        public string Standard_Field_Name
        {
            get { return _Standard_Field_Name; }
            set { _Standard_Field_Name = value; MarkColumnModified("Standard_Field_Name"); }
        }

        /// <summary>
        /// Value and ExtendedValue are separate string columns. Setting one does not touch the
        /// other, and both accept null.
        /// </summary>
        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _ExtendedValue;
        [Column("ExtendedValue")]
        public string ExtendedValue
        {
            get { return _ExtendedValue; }
            set { _ExtendedValue = value; MarkColumnModified("ExtendedValue"); }
        }

        private bool _IsOptional;
        [Column("IsOptional")]
        public bool IsOptional
        {
            get { return _IsOptional; }
            set { _IsOptional = value; MarkColumnModified("IsOptional"); }
        }

        /// <summary>
        /// Nullable, so a database NULL stays null and remains distinct from false. IsOptional, by
        /// contrast, can only be true or false.
        /// </summary>
        private bool? _IsComponent;
        [Column("IsComponent")]
        public bool? IsComponent
        {
            get { return _IsComponent; }
            set { _IsComponent = value; MarkColumnModified("IsComponent"); }
        }
    }
}
