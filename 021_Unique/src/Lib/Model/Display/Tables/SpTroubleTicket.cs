/*
 * Holds one row of the SpTroubleTickets table as a serializable object whose properties each
 * mirror a column and report their column name to the inherited MarkColumnModified when set. Most
 * references here are nullable GUIDs, so a ticket can be stored without a linked record, account
 * or creating subscriber. Open and close dates appear twice, as DateTime values and as
 * preformatted strings, and the class keeps no link between the two forms.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural while the class name is singular. TableName supplies the real name,
    /// so renaming the class does not change which table is mapped.
    /// </summary>
    [Serializable]
    [TableName("SpTroubleTickets")]
    [ExplicitColumns]
    [DisplayModel]
    public class SpTroubleTicket : CairsDBRecord<SpTroubleTicket>
    {
        /// <summary>
        /// Non-nullable, yet the class declares no PrimaryKey attribute or constructor, so nothing
        /// in this class assigns it a fresh value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// TCOGuid and RecordGUID are independent nullable keys. Assigning null reaches
        /// MarkColumnModified just as a value does.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private System.Guid? _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid? RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        /// <summary>
        /// Nullable byte, so it holds 0 to 255 or null. ComponentTypeName is a separate string
        /// column and is not derived from this number here.
        /// </summary>
        private byte? _ComponentType;
        [Column("ComponentType")]
        public byte? ComponentType
        {
            get { return _ComponentType; }
            set { _ComponentType = value; MarkColumnModified("ComponentType"); }
        }

        private string _Current_Status;
        [Column("Current_Status")]
        public string Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private string _ComponentTypeName;
        [Column("ComponentTypeName")]
        public string ComponentTypeName
        {
            get { return _ComponentTypeName; }
            set { _ComponentTypeName = value; MarkColumnModified("ComponentTypeName"); }
        }

        private string _Component_Number_or_Name;
        [Column("Component_Number_or_Name")]
        public string Component_Number_or_Name
        {
            get { return _Component_Number_or_Name; }
            set { _Component_Number_or_Name = value; MarkColumnModified("Component_Number_or_Name"); }
        }

        /// <summary>
        /// A string column kept as stored. Setting Open_Date does not change it, so code that edits
        /// one must also set the other if both are to agree.
        /// </summary>
        private string _FormattedOpenDate;
        [Column("FormattedOpenDate")]
        public string FormattedOpenDate
        {
            get { return _FormattedOpenDate; }
            set { _FormattedOpenDate = value; MarkColumnModified("FormattedOpenDate"); }
        }

        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private string _FormattedCloseDate;
        [Column("FormattedCloseDate")]
        public string FormattedCloseDate
        {
            get { return _FormattedCloseDate; }
            set { _FormattedCloseDate = value; MarkColumnModified("FormattedCloseDate"); }
        }

        /// <summary>
        /// Nullable, so a comparison such as Close_Date &gt; Open_Date yields false whenever either
        /// side is null.
        /// </summary>
        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private string _Portal_Request;
        [Column("Portal_Request")]
        public string Portal_Request
        {
            get { return _Portal_Request; }
            set { _Portal_Request = value; MarkColumnModified("Portal_Request"); }
        }

        private string _WorkFlow_Name;
        [Column("WorkFlow_Name")]
        public string WorkFlow_Name
        {
            get { return _WorkFlow_Name; }
            set { _WorkFlow_Name = value; MarkColumnModified("WorkFlow_Name"); }
        }

        private string _Contact_Name;
        [Column("Contact_Name")]
        public string Contact_Name
        {
            get { return _Contact_Name; }
            set { _Contact_Name = value; MarkColumnModified("Contact_Name"); }
        }

        /// <summary>
        /// Stored as free text, so this class enforces no phone-number format.
        /// </summary>
        private string _Contact_Phone;
        [Column("Contact_Phone")]
        public string Contact_Phone
        {
            get { return _Contact_Phone; }
            set { _Contact_Phone = value; MarkColumnModified("Contact_Phone"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        /// <summary>
        /// Nullable like AccountGUID. These references are independent columns, and no check here
        /// ties one to the other.
        /// </summary>
        private System.Guid? _Portal_Created_By_Subscriber_GUID;
        [Column("Portal_Created_By_Subscriber_GUID")]
        public System.Guid? Portal_Created_By_Subscriber_GUID
        {
            get { return _Portal_Created_By_Subscriber_GUID; }
            set { _Portal_Created_By_Subscriber_GUID = value; MarkColumnModified("Portal_Created_By_Subscriber_GUID"); }
        }
    }
}
