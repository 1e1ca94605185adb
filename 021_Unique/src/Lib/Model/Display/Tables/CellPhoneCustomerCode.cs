/*
 * Maps one CellPhoneCustomerCode row: a GUID, site and organization names, an organization path, a
 * customer code, a telephone number, subscriber and job description text, and five free-form
 * Cell_Misc strings. Every column except GUID is a string, and none is converted or validated
 * here. As elsewhere in these record classes, each setter assigns its field and then names its
 * column to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No [PrimaryKey] is declared even though GUID is mapped, and [ExplicitColumns] means only the
    /// [Column]-tagged properties below take part in mapping.
    /// </summary>
    [Serializable]
    [TableName("CellPhoneCustomerCode")]
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneCustomerCode : CairsDBRecord<CellPhoneCustomerCode>
    {
        /// <summary>
        /// GUID is a non-nullable Guid and the only non-string column in this class.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Organization_Path is held as one string; the class neither splits it nor checks it
        /// against Organization_Name.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Telephone_Number is a string, so leading zeros and formatting characters are kept
        /// exactly as given.
        /// </summary>
        private string _Telephone_Number;
        [Column("Telephone_Number")]
        public string Telephone_Number
        {
            get { return _Telephone_Number; }
            set { _Telephone_Number = value; MarkColumnModified("Telephone_Number"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        /// <summary>
        /// Cell_Misc_1 through Cell_Misc_5 are five separate string columns with identical
        /// handling. Adding a sixth needs a new field, a property with its [Column] attribute, and
        /// the same name passed to MarkColumnModified.
        /// </summary>
        private string _Cell_Misc_1;
        [Column("Cell_Misc_1")]
        public string Cell_Misc_1
        {
            get { return _Cell_Misc_1; }
            set { _Cell_Misc_1 = value; MarkColumnModified("Cell_Misc_1"); }
        }

        private string _Cell_Misc_2;
        [Column("Cell_Misc_2")]
        public string Cell_Misc_2
        {
            get { return _Cell_Misc_2; }
            set { _Cell_Misc_2 = value; MarkColumnModified("Cell_Misc_2"); }
        }

        private string _Cell_Misc_3;
        [Column("Cell_Misc_3")]
        public string Cell_Misc_3
        {
            get { return _Cell_Misc_3; }
            set { _Cell_Misc_3 = value; MarkColumnModified("Cell_Misc_3"); }
        }

        private string _Cell_Misc_4;
        [Column("Cell_Misc_4")]
        public string Cell_Misc_4
        {
            get { return _Cell_Misc_4; }
            set { _Cell_Misc_4 = value; MarkColumnModified("Cell_Misc_4"); }
        }

        private string _Cell_Misc_5;
        [Column("Cell_Misc_5")]
        public string Cell_Misc_5
        {
            get { return _Cell_Misc_5; }
            set { _Cell_Misc_5 = value; MarkColumnModified("Cell_Misc_5"); }
        }
    }
}
