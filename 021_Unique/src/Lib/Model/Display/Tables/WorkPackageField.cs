/*
 * Maps WorkPackageFields rows, each a named value attached to a work package through
 * WorkOrderPackageGUID. Each row carries display, field and custom-field names, a text value and
 * an extended value, a byte-array column, a data-type string, and optional related and workflow
 * custom-field Guids. The GUID key is not auto-incremented, so the constructor creates it, and
 * because it is set through the property it is marked modified at once. Each setter follows the
 * same store-then-MarkColumnModified step.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkPackageFields")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkPackageField : CairsDBRecord<WorkPackageField>
    {
        public WorkPackageField()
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

        private System.Guid _WorkOrderPackageGUID;
        [Column("WorkOrderPackageGUID")]
        public System.Guid WorkOrderPackageGUID
        {
            get { return _WorkOrderPackageGUID; }
            set { _WorkOrderPackageGUID = value; MarkColumnModified("WorkOrderPackageGUID"); }
        }

        private string _Display_Name;
        [Column("Display_Name")]
        public string Display_Name
        {
            get { return _Display_Name; }
            set { _Display_Name = value; MarkColumnModified("Display_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private string _Custom_Field_Name;
        [Column("Custom_Field_Name")]
        public string Custom_Field_Name
        {
            get { return _Custom_Field_Name; }
            set { _Custom_Field_Name = value; MarkColumnModified("Custom_Field_Name"); }
        }

        /// <summary>
        /// Value, ExtendedValue and DataType are all plain strings, so nothing here converts a
        /// value or checks it against its stated type.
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

        /// <summary>
        /// The setter keeps the caller's array reference; editing its bytes in place does not pass
        /// through the setter, so no MarkColumnModified call is made for that change.
        /// </summary>
        private byte[] _EncryptedData;
        [Column("EncryptedData")]
        public byte[] EncryptedData
        {
            get { return _EncryptedData; }
            set { _EncryptedData = value; MarkColumnModified("EncryptedData"); }
        }

        /// <summary>
        /// RelatedGUID and WorkFlowCustomFieldGUID are nullable, so null means no link, while
        /// WorkOrderPackageGUID always holds a Guid value.
        /// </summary>
        private System.Guid? _RelatedGUID;
        [Column("RelatedGUID")]
        public System.Guid? RelatedGUID
        {
            get { return _RelatedGUID; }
            set { _RelatedGUID = value; MarkColumnModified("RelatedGUID"); }
        }

        private string _DataType;
        [Column("DataType")]
        public string DataType
        {
            get { return _DataType; }
            set { _DataType = value; MarkColumnModified("DataType"); }
        }

        private System.Guid? _WorkFlowCustomFieldGUID;
        [Column("WorkFlowCustomFieldGUID")]
        public System.Guid? WorkFlowCustomFieldGUID
        {
            get { return _WorkFlowCustomFieldGUID; }
            set { _WorkFlowCustomFieldGUID = value; MarkColumnModified("WorkFlowCustomFieldGUID"); }
        }
    }
}
