/*
 * Maps one row of the table named BulkImportProjectAccountingSettings, plural, while the class
 * name is singular. NPoco goes by the TableName attribute, so the two names may differ.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkImportProjectAccountingSettings")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectAccountingSetting : CairsDBRecord<BulkImportProjectAccountingSetting>
    {
        public BulkImportProjectAccountingSetting()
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

        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// A byte from 0 to 255 that the setter stores without checking, and this class gives none
        /// of its values a meaning.
        /// </summary>
        private byte _Conflicting_Billing_Action;
        [Column("Conflicting_Billing_Action")]
        public byte Conflicting_Billing_Action
        {
            get { return _Conflicting_Billing_Action; }
            set { _Conflicting_Billing_Action = value; MarkColumnModified("Conflicting_Billing_Action"); }
        }
    }
}
