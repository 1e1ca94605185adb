/*
 * Maps rows of UnbilledCallRecordDetail to a record that pairs a nullable parentGUID with a
 * required childGUID, alongside account, site, directory number and date columns. No primary key
 * or constructor is declared, so every field starts at its type default. Each setter stores its
 * value and then passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UnbilledCallRecordDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class UnbilledCallRecordDetail : CairsDBRecord<UnbilledCallRecordDetail>
    {
        /// <summary>
        /// parentGUID may be null while childGUID cannot, so a row can lack a parent value but
        /// never a child value.
        /// </summary>
        private System.Guid? _parentGUID;
        [Column("parentGUID")]
        public System.Guid? parentGUID
        {
            get { return _parentGUID; }
            set { _parentGUID = value; MarkColumnModified("parentGUID"); }
        }

        private System.Guid _childGUID;
        [Column("childGUID")]
        public System.Guid childGUID
        {
            get { return _childGUID; }
            set { _childGUID = value; MarkColumnModified("childGUID"); }
        }

        /// <summary>
        /// Optional account link that is null when absent; Account_Number below is a separate
        /// string column, and the setters do not keep the two in step.
        /// </summary>
        private System.Guid? _BASAccountGUID;
        [Column("BASAccountGUID")]
        public System.Guid? BASAccountGUID
        {
            get { return _BASAccountGUID; }
            set { _BASAccountGUID = value; MarkColumnModified("BASAccountGUID"); }
        }

        /// <summary>
        /// Directory_Number and Set_Primary_Directory_Number are separate strings, and nothing here
        /// keeps them equal or related.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Set_Primary_Directory_Number;
        [Column("Set_Primary_Directory_Number")]
        public string Set_Primary_Directory_Number
        {
            get { return _Set_Primary_Directory_Number; }
            set { _Set_Primary_Directory_Number = value; MarkColumnModified("Set_Primary_Directory_Number"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// A nullable byte code, holding either null or a value from 0 through 255.
        /// </summary>
        private byte? _ChargeType;
        [Column("ChargeType")]
        public byte? ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        /// <summary>
        /// The set install and delete dates are both nullable, so a row may hold either, both or
        /// neither.
        /// </summary>
        private System.DateTime? _Set_Install_Date;
        [Column("Set_Install_Date")]
        public System.DateTime? Set_Install_Date
        {
            get { return _Set_Install_Date; }
            set { _Set_Install_Date = value; MarkColumnModified("Set_Install_Date"); }
        }

        private System.DateTime? _Set_Delete_Date;
        [Column("Set_Delete_Date")]
        public System.DateTime? Set_Delete_Date
        {
            get { return _Set_Delete_Date; }
            set { _Set_Delete_Date = value; MarkColumnModified("Set_Delete_Date"); }
        }

        /// <summary>
        /// The only non-nullable date in this record: a new instance reads DateTime.MinValue until
        /// assigned, whereas Directory_Delete_Date can be null.
        /// </summary>
        private System.DateTime _Directory_Install_Date;
        [Column("Directory_Install_Date")]
        public System.DateTime Directory_Install_Date
        {
            get { return _Directory_Install_Date; }
            set { _Directory_Install_Date = value; MarkColumnModified("Directory_Install_Date"); }
        }

        private System.DateTime? _Directory_Delete_Date;
        [Column("Directory_Delete_Date")]
        public System.DateTime? Directory_Delete_Date
        {
            get { return _Directory_Delete_Date; }
            set { _Directory_Delete_Date = value; MarkColumnModified("Directory_Delete_Date"); }
        }

        /// <summary>
        /// Billing start and end are independent nullable dates; the setters do not compare them,
        /// so an end date earlier than the start is stored as given.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
