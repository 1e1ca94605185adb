/*
 * Maps rows of WorkProjectWithManagerRefTCO onto a record based on CairsDBRecord. Its columns
 * match WorkProjectWithManagerRef in name, type and order, plus one extra nullable TCOGuidResolved
 * at the end. Each property keeps its value in a private field. The setter assigns that field and
 * then passes the column's literal name to the inherited MarkColumnModified, so populating an
 * instance and editing it use the same path. Under ExplicitColumns, a property without a Column
 * attribute would not be mapped. There is no validation or derived state, and any cross-column
 * consistency depends on the data source.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable applies .NET serialization to the underscore fields. The backing fields are the
    /// only storage, so their names and types define what gets serialized.
    /// </summary>
    [Serializable]
    [TableName("WorkProjectWithManagerRefTCO")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectWithManagerRefTCO : CairsDBRecord<WorkProjectWithManagerRefTCO>
    {
        /// <summary>
        /// GUID is a non-nullable Guid. An instance that has not been populated returns Guid.Empty,
        /// and nothing here rejects that value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Each setter in this class follows this order: store the value, then mark the column
            // by its name string. The string must stay identical to the Column attribute text, and
            // because no comparison is made, re-assigning an equal value still marks it.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Reference-like strings accept null and empty values with no checks. What gets written is
        /// whatever was assigned.
        /// </summary>
        private string _General_Order_Number;
        [Column("General_Order_Number")]
        public string General_Order_Number
        {
            get { return _General_Order_Number; }
            set { _General_Order_Number = value; MarkColumnModified("General_Order_Number"); }
        }

        /// <summary>
        /// Of the Guid references, SiteGUID is the non-nullable one. Its empty state is Guid.Empty,
        /// while the nullable neighbours below use null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// The nullable Guid columns from CreatedByUserGUID through AccountGUID can be null
        /// independently of each other. Setting one has no effect on the rest.
        /// </summary>
        private System.Guid? _CreatedByUserGUID;
        [Column("CreatedByUserGUID")]
        public System.Guid? CreatedByUserGUID
        {
            get { return _CreatedByUserGUID; }
            set { _CreatedByUserGUID = value; MarkColumnModified("CreatedByUserGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// TCOGuid holds the Guid read from its own column. The separate TCOGuidResolved at the end
        /// of the class is its own column, and this class never derives one from the other.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private string _Alternate_Project_Name;
        [Column("Alternate_Project_Name")]
        public string Alternate_Project_Name
        {
            get { return _Alternate_Project_Name; }
            set { _Alternate_Project_Name = value; MarkColumnModified("Alternate_Project_Name"); }
        }

        private string _Contact_Name;
        [Column("Contact_Name")]
        public string Contact_Name
        {
            get { return _Contact_Name; }
            set { _Contact_Name = value; MarkColumnModified("Contact_Name"); }
        }

        /// <summary>
        /// Phone and name are free-text strings, accepted as given with no format rules.
        /// </summary>
        private string _Contact_Phone;
        [Column("Contact_Phone")]
        public string Contact_Phone
        {
            get { return _Contact_Phone; }
            set { _Contact_Phone = value; MarkColumnModified("Contact_Phone"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Non-nullable DateTime, so DateTime.MinValue appears when the open date was never set.
        /// Project_Close_Date below is nullable and uses null for no date.
        /// </summary>
        private System.DateTime _Project_Open_Date;
        [Column("Project_Open_Date")]
        public System.DateTime Project_Open_Date
        {
            get { return _Project_Open_Date; }
            set { _Project_Open_Date = value; MarkColumnModified("Project_Open_Date"); }
        }

        /// <summary>
        /// No ordering rule ties this to Project_Open_Date. A close date before the open date is
        /// stored unchanged.
        /// </summary>
        private System.DateTime? _Project_Close_Date;
        [Column("Project_Close_Date")]
        public System.DateTime? Project_Close_Date
        {
            get { return _Project_Close_Date; }
            set { _Project_Close_Date = value; MarkColumnModified("Project_Close_Date"); }
        }

        /// <summary>
        /// The package and component strings are set and marked separately. No combination of them
        /// is checked.
        /// </summary>
        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private string _Package_Action;
        [Column("Package_Action")]
        public string Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        private string _Package_Type;
        [Column("Package_Type")]
        public string Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private string _Component_Name;
        [Column("Component_Name")]
        public string Component_Name
        {
            get { return _Component_Name; }
            set { _Component_Name = value; MarkColumnModified("Component_Name"); }
        }

        /// <summary>
        /// Miscellaneous columns 1 to 10 are ten distinct properties with numbered names. Extending
        /// the set means adding a field, a Column attribute and a matching setter string for each
        /// new number.
        /// </summary>
        private string _General_Order_Miscellaneous_1;
        [Column("General_Order_Miscellaneous_1")]
        public string General_Order_Miscellaneous_1
        {
            get { return _General_Order_Miscellaneous_1; }
            set { _General_Order_Miscellaneous_1 = value; MarkColumnModified("General_Order_Miscellaneous_1"); }
        }

        private string _General_Order_Miscellaneous_2;
        [Column("General_Order_Miscellaneous_2")]
        public string General_Order_Miscellaneous_2
        {
            get { return _General_Order_Miscellaneous_2; }
            set { _General_Order_Miscellaneous_2 = value; MarkColumnModified("General_Order_Miscellaneous_2"); }
        }

        private string _General_Order_Miscellaneous_3;
        [Column("General_Order_Miscellaneous_3")]
        public string General_Order_Miscellaneous_3
        {
            get { return _General_Order_Miscellaneous_3; }
            set { _General_Order_Miscellaneous_3 = value; MarkColumnModified("General_Order_Miscellaneous_3"); }
        }

        private string _General_Order_Miscellaneous_4;
        [Column("General_Order_Miscellaneous_4")]
        public string General_Order_Miscellaneous_4
        {
            get { return _General_Order_Miscellaneous_4; }
            set { _General_Order_Miscellaneous_4 = value; MarkColumnModified("General_Order_Miscellaneous_4"); }
        }

        private string _General_Order_Miscellaneous_5;
        [Column("General_Order_Miscellaneous_5")]
        public string General_Order_Miscellaneous_5
        {
            get { return _General_Order_Miscellaneous_5; }
            set { _General_Order_Miscellaneous_5 = value; MarkColumnModified("General_Order_Miscellaneous_5"); }
        }

        private string _General_Order_Miscellaneous_6;
        [Column("General_Order_Miscellaneous_6")]
        public string General_Order_Miscellaneous_6
        {
            get { return _General_Order_Miscellaneous_6; }
            set { _General_Order_Miscellaneous_6 = value; MarkColumnModified("General_Order_Miscellaneous_6"); }
        }

        private string _General_Order_Miscellaneous_7;
        [Column("General_Order_Miscellaneous_7")]
        public string General_Order_Miscellaneous_7
        {
            get { return _General_Order_Miscellaneous_7; }
            set { _General_Order_Miscellaneous_7 = value; MarkColumnModified("General_Order_Miscellaneous_7"); }
        }

        private string _General_Order_Miscellaneous_8;
        [Column("General_Order_Miscellaneous_8")]
        public string General_Order_Miscellaneous_8
        {
            get { return _General_Order_Miscellaneous_8; }
            set { _General_Order_Miscellaneous_8 = value; MarkColumnModified("General_Order_Miscellaneous_8"); }
        }

        private string _General_Order_Miscellaneous_9;
        [Column("General_Order_Miscellaneous_9")]
        public string General_Order_Miscellaneous_9
        {
            get { return _General_Order_Miscellaneous_9; }
            set { _General_Order_Miscellaneous_9 = value; MarkColumnModified("General_Order_Miscellaneous_9"); }
        }

        private string _General_Order_Miscellaneous_10;
        [Column("General_Order_Miscellaneous_10")]
        public string General_Order_Miscellaneous_10
        {
            get { return _General_Order_Miscellaneous_10; }
            set { _General_Order_Miscellaneous_10 = value; MarkColumnModified("General_Order_Miscellaneous_10"); }
        }

        /// <summary>
        /// General_Order_Date_1 to 5 are nullable. An empty date reads as null, not as
        /// DateTime.MinValue like the non-nullable Project_Open_Date.
        /// </summary>
        private System.DateTime? _General_Order_Date_1;
        [Column("General_Order_Date_1")]
        public System.DateTime? General_Order_Date_1
        {
            get { return _General_Order_Date_1; }
            set { _General_Order_Date_1 = value; MarkColumnModified("General_Order_Date_1"); }
        }

        private System.DateTime? _General_Order_Date_2;
        [Column("General_Order_Date_2")]
        public System.DateTime? General_Order_Date_2
        {
            get { return _General_Order_Date_2; }
            set { _General_Order_Date_2 = value; MarkColumnModified("General_Order_Date_2"); }
        }

        private System.DateTime? _General_Order_Date_3;
        [Column("General_Order_Date_3")]
        public System.DateTime? General_Order_Date_3
        {
            get { return _General_Order_Date_3; }
            set { _General_Order_Date_3 = value; MarkColumnModified("General_Order_Date_3"); }
        }

        private System.DateTime? _General_Order_Date_4;
        [Column("General_Order_Date_4")]
        public System.DateTime? General_Order_Date_4
        {
            get { return _General_Order_Date_4; }
            set { _General_Order_Date_4 = value; MarkColumnModified("General_Order_Date_4"); }
        }

        private System.DateTime? _General_Order_Date_5;
        [Column("General_Order_Date_5")]
        public System.DateTime? General_Order_Date_5
        {
            get { return _General_Order_Date_5; }
            set { _General_Order_Date_5 = value; MarkColumnModified("General_Order_Date_5"); }
        }

        /// <summary>
        /// RMGuidResolved is nullable and mapped straight from its column. The class contains no
        /// resolution logic and only carries the value.
        /// </summary>
        private System.Guid? _RMGuidResolved;
        [Column("RMGuidResolved")]
        public System.Guid? RMGuidResolved
        {
            get { return _RMGuidResolved; }
            set { _RMGuidResolved = value; MarkColumnModified("RMGuidResolved"); }
        }

        /// <summary>
        /// Subscriber_Name is independent of SubscriberGUID in this class. Updating one does not
        /// update or check the other.
        /// </summary>
        private string _Subscriber_Name;
        [Column("Subscriber_Name")]
        public string Subscriber_Name
        {
            get { return _Subscriber_Name; }
            set { _Subscriber_Name = value; MarkColumnModified("Subscriber_Name"); }
        }

        /// <summary>
        /// TCOGuidResolved is the one column this class has that WorkProjectWithManagerRef lacks.
        /// It is nullable and follows the same store-then-mark pattern, so a null means the source
        /// supplied no value.
        /// </summary>
        private System.Guid? _TCOGuidResolved;
        [Column("TCOGuidResolved")]
        public System.Guid? TCOGuidResolved
        {
            get { return _TCOGuidResolved; }
            set { _TCOGuidResolved = value; MarkColumnModified("TCOGuidResolved"); }
        }
    }
}
