/*
 * Records one row-level failure from running an import template: the template's GUID, the row
 * number that failed and a text reason. Each setter marks its column modified after storing the
 * value, and the constructor gives every new log entry its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramImportTemplateFailureLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramImportTemplateFailureLog : CairsDBRecord<BillingFundedProgramImportTemplateFailureLog>
    {
        public BillingFundedProgramImportTemplateFailureLog()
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

        private System.Guid _FundedProgramImportTemplateGUID;
        [Column("FundedProgramImportTemplateGUID")]
        public System.Guid FundedProgramImportTemplateGUID
        {
            get { return _FundedProgramImportTemplateGUID; }
            set { _FundedProgramImportTemplateGUID = value; MarkColumnModified("FundedProgramImportTemplateGUID"); }
        }

        /// <summary>
        /// Row_Number is a non-nullable int, so an entry created without setting it reports row 0.
        /// </summary>
        private int _Row_Number;
        [Column("Row_Number")]
        public int Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        /// <summary>
        /// Reason_for_Failure is free text with no length check here, and the type allows null.
        /// </summary>
        private string _Reason_for_Failure;
        [Column("Reason_for_Failure")]
        public string Reason_for_Failure
        {
            get { return _Reason_for_Failure; }
            set { _Reason_for_Failure = value; MarkColumnModified("Reason_for_Failure"); }
        }
    }
}
