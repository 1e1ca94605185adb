/*
 * Maps one row of WorkOrderDataField, a single field value attached to a work order and one of its
 * work centers. The row also carries the rules for entering that field: position, display name,
 * mask, length limits, and flags for optional, drop-down and currency input. Each setter stores
 * its value and passes its column name to MarkColumnModified. The class only carries these values
 * and checks none of them against each other, so a Value longer than Maximum_Length is accepted
 * here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderDataField")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderDataField : CairsDBRecord<WorkOrderDataField>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// OrderGUID and OrderWorkCenterGUID tie the field to a work order and to a work center
        /// entry; OrderWorkCenterGUID matches the column name used by WorkOrderCenterName.
        /// </summary>
        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private System.Guid _OrderWorkCenterGUID;
        [Column("OrderWorkCenterGUID")]
        public System.Guid OrderWorkCenterGUID
        {
            get { return _OrderWorkCenterGUID; }
            set { _OrderWorkCenterGUID = value; MarkColumnModified("OrderWorkCenterGUID"); }
        }

        private System.Guid _FieldGUID;
        [Column("FieldGUID")]
        public System.Guid FieldGUID
        {
            get { return _FieldGUID; }
            set { _FieldGUID = value; MarkColumnModified("FieldGUID"); }
        }

        /// <summary>
        /// FieldPosition is a short, so positions range from -32768 to 32767, and nothing in this
        /// class sorts records by it.
        /// </summary>
        private short _FieldPosition;
        [Column("FieldPosition")]
        public short FieldPosition
        {
            get { return _FieldPosition; }
            set { _FieldPosition = value; MarkColumnModified("FieldPosition"); }
        }

        private string _DisplayName;
        [Column("DisplayName")]
        public string DisplayName
        {
            get { return _DisplayName; }
            set { _DisplayName = value; MarkColumnModified("DisplayName"); }
        }

        /// <summary>
        /// db_Table_Name and Standard_Field_Name are plain strings, and this class does not use
        /// them to look anything up.
        /// </summary>
        private string _db_Table_Name;
        [Column("db_Table_Name")]
        public string db_Table_Name
        {
            get { return _db_Table_Name; }
            set { _db_Table_Name = value; MarkColumnModified("db_Table_Name"); }
        }

        private string _Standard_Field_Name;
        [Column("Standard_Field_Name")]
        public string Standard_Field_Name
        {
            get { return _Standard_Field_Name; }
            set { _Standard_Field_Name = value; MarkColumnModified("Standard_Field_Name"); }
        }

        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        /// <summary>
        /// ExtendedValue is a second string column beside Value, set and marked modified
        /// independently of it.
        /// </summary>
        private string _ExtendedValue;
        [Column("ExtendedValue")]
        public string ExtendedValue
        {
            get { return _ExtendedValue; }
            set { _ExtendedValue = value; MarkColumnModified("ExtendedValue"); }
        }

        /// <summary>
        /// IsOptional is a non-nullable bool that reads false until assigned or loaded.
        /// IsComponent, Is_Drop_Down and Is_Currency are bool? and can be null, a third state
        /// distinct from false.
        /// </summary>
        private bool _IsOptional;
        [Column("IsOptional")]
        public bool IsOptional
        {
            get { return _IsOptional; }
            set { _IsOptional = value; MarkColumnModified("IsOptional"); }
        }

        private bool? _IsComponent;
        [Column("IsComponent")]
        public bool? IsComponent
        {
            get { return _IsComponent; }
            set { _IsComponent = value; MarkColumnModified("IsComponent"); }
        }

        /// <summary>
        /// Mask is stored as a string, and this class does no parsing of it.
        /// </summary>
        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        /// <summary>
        /// Minimum_Length and Maximum_Length are byte?, so each is either null or a value from 0 to
        /// 255. Assigning 300 requires a cast, which in unchecked code wraps it to 44.
        /// </summary>
        private byte? _Minimum_Length;
        [Column("Minimum_Length")]
        public byte? Minimum_Length
        {
            get { return _Minimum_Length; }
            set { _Minimum_Length = value; MarkColumnModified("Minimum_Length"); }
        }

        private byte? _Maximum_Length;
        [Column("Maximum_Length")]
        public byte? Maximum_Length
        {
            get { return _Maximum_Length; }
            set { _Maximum_Length = value; MarkColumnModified("Maximum_Length"); }
        }

        private bool? _Is_Drop_Down;
        [Column("Is_Drop_Down")]
        public bool? Is_Drop_Down
        {
            get { return _Is_Drop_Down; }
            set { _Is_Drop_Down = value; MarkColumnModified("Is_Drop_Down"); }
        }

        private bool? _Is_Currency;
        [Column("Is_Currency")]
        public bool? Is_Currency
        {
            get { return _Is_Currency; }
            set { _Is_Currency = value; MarkColumnModified("Is_Currency"); }
        }

        /// <summary>
        /// Custom_Field_Help is the last mapped column; like every other property here, its setter
        /// marks the column modified on each assignment.
        /// </summary>
        private string _Custom_Field_Help;
        [Column("Custom_Field_Help")]
        public string Custom_Field_Help
        {
            get { return _Custom_Field_Help; }
            set { _Custom_Field_Help = value; MarkColumnModified("Custom_Field_Help"); }
        }
    }
}
