namespace Unique.DTO.Table.UserMain
{
    using System;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Attribute;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Lib.NPoco.RowMappers;

	// <summary>
	// Definition Of Schema
	// </summary>
	public class SchemaDef
	{
	 /// <summary>
	 /// The table is User_Main with an underscore, unlike the namespace. These constants must match
	 /// both the SchemaName strings and the column attributes below.
	 /// </summary>
	 public const string TableOrViewName = "User_Main";
	 public const string FdGUID = "GUID";
	 public const string FdParentUserGUID = "ParentUserGUID";
	 public const string FdUserName = "User_Name";
	 public const string FdFirstName = "First_Name";
	 public const string FdLastName = "Last_Name";
	 public const string FdEmailAddress = "Email_Address";
	 public const string FdPhoneNumber = "Phone_Number";
	 public const string FdAltPhoneNumber = "Alt_Phone_Number";
	 public const string FdFaxPhoneNumber = "Fax_Phone_Number";
	 public const string FdSubscriberManagerGUID = "SubscriberManagerGUID";
	 public const string FdResourceManagerGUID = "ResourceManagerGUID";
	 public const string FdLastLoginDate = "Last_Login_Date";
	 public const string FdLastLoginLocation = "Last_Login_Location";
	 public const string FdLastPasswordChangeDate = "Last_Password_Change_Date";
	 public const string FdDisabled = "Disabled";
	 public const string FdNewUnauthorizedUser = "New_Unauthorized_User";
	 public const string FdOperatorNumber = "Operator_Number";
	 public const string FdUserJobTitle = "User_Job_Title";
	 public const string FdIsSystemAdministrator = "Is_System_Administrator";
	 public const string FdLimitBySite = "Limit_By_Site";
	 public const string FdWindowServiceAccount = "Window_Service_Account";
	 public const string FdUCENotifications = "UCE_Notifications";
	 public const string FdExcludeFromWorkOrderAssignments = "Exclude_From_Work_Order_Assignments";
	 public const string FdManageGlobalReports = "Manage_Global_Reports";
	 public const string FdManageRecordLayouts = "Manage_Record_Layouts";
	 public const string FdFileAttachmentPermission = "File_Attachment_Permission";
	 public const string FdNotePermission = "Note_Permission";
	 public const string FdNoteCategoryPermission = "Note_Category_Permission";
	}

	// <summary>
	// Actual Schema Name
	// </summary>
	public class SchemaName
	{
	 /// <summary>
	 /// Must return the same text as SchemaDef.TableOrViewName.
	 /// </summary>
	 public string TableOrViewName()
	 {
		return "User_Main";
	 }

	 /// <summary>
	 /// Example: FnUserName() gives "User_Name" and FnUserName(true) gives "User_Main.User_Name".
	 /// Qualify names whenever a query joins another table that has the same column, such as GUID.
	 /// </summary>
	 public string FnGUID(bool includeTableName = false)
	 {
		string a = "GUID";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnParentUserGUID(bool includeTableName = false)
	 {
		string a = "ParentUserGUID";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnUserName(bool includeTableName = false)
	 {
		string a = "User_Name";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnFirstName(bool includeTableName = false)
	 {
		string a = "First_Name";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnLastName(bool includeTableName = false)
	 {
		string a = "Last_Name";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnEmailAddress(bool includeTableName = false)
	 {
		string a = "Email_Address";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnPhoneNumber(bool includeTableName = false)
	 {
		string a = "Phone_Number";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnAltPhoneNumber(bool includeTableName = false)
	 {
		string a = "Alt_Phone_Number";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnFaxPhoneNumber(bool includeTableName = false)
	 {
		string a = "Fax_Phone_Number";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnSubscriberManagerGUID(bool includeTableName = false)
	 {
		string a = "SubscriberManagerGUID";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnResourceManagerGUID(bool includeTableName = false)
	 {
		string a = "ResourceManagerGUID";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnLastLoginDate(bool includeTableName = false)
	 {
		string a = "Last_Login_Date";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnLastLoginLocation(bool includeTableName = false)
	 {
		string a = "Last_Login_Location";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnLastPasswordChangeDate(bool includeTableName = false)
	 {
		string a = "Last_Password_Change_Date";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnDisabled(bool includeTableName = false)
	 {
		string a = "Disabled";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnNewUnauthorizedUser(bool includeTableName = false)
	 {
		string a = "New_Unauthorized_User";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnOperatorNumber(bool includeTableName = false)
	 {
		string a = "Operator_Number";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnUserJobTitle(bool includeTableName = false)
	 {
		string a = "User_Job_Title";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnIsSystemAdministrator(bool includeTableName = false)
	 {
		string a = "Is_System_Administrator";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnLimitBySite(bool includeTableName = false)
	 {
		string a = "Limit_By_Site";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnWindowServiceAccount(bool includeTableName = false)
	 {
		string a = "Window_Service_Account";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnUCENotifications(bool includeTableName = false)
	 {
		string a = "UCE_Notifications";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnExcludeFromWorkOrderAssignments(bool includeTableName = false)
	 {
		string a = "Exclude_From_Work_Order_Assignments";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnManageGlobalReports(bool includeTableName = false)
	 {
		string a = "Manage_Global_Reports";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnManageRecordLayouts(bool includeTableName = false)
	 {
		string a = "Manage_Record_Layouts";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnFileAttachmentPermission(bool includeTableName = false)
	 {
		string a = "File_Attachment_Permission";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnNotePermission(bool includeTableName = false)
	 {
		string a = "Note_Permission";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }
	 public string FnNoteCategoryPermission(bool includeTableName = false)
	 {
		string a = "Note_Category_Permission";
		if (includeTableName)
		{
		  a = "User_Main." + a;
		}
		return a;
	 }

	}


    /// <summary>
    /// The key is User_Name, not GUID, even though the class implements GUIDField. Key-based reads,
    /// updates and deletes therefore locate the row by User_Name, and changing UserName on a loaded
    /// record changes which row the key points to. The class-level PrimaryKey and the
    /// PrimaryKeyAttribute on UserName must change together.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("User_Main")]
    [TableName("User_Main")]
    [PrimaryKey("User_Name")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Still mapped and compared, but it is not the key for this table.
		/// </summary>
		[ColumnAttribute("GUID")]
		[Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// Nullable, so a NULL column reads back as null rather than Guid.Empty.
		/// </summary>
		[ColumnAttribute("ParentUserGUID")]
		[Column("ParentUserGUID")]
		public Guid? ParentUserGUID { get; set; }
		/// <summary>
		/// This key attribute and the class-level PrimaryKey("User_Name") must name the same
		/// column.
		/// </summary>
		[PrimaryKeyAttribute]
		[ColumnAttribute("User_Name")]
		[Column("User_Name")]
		public string UserName { get; set; }
		[ColumnAttribute("First_Name")]
		[Column("First_Name")]
		public string FirstName { get; set; }
		[ColumnAttribute("Last_Name")]
		[Column("Last_Name")]
		public string LastName { get; set; }
		[ColumnAttribute("Email_Address")]
		[Column("Email_Address")]
		public string EmailAddress { get; set; }
		[ColumnAttribute("Phone_Number")]
		[Column("Phone_Number")]
		public string PhoneNumber { get; set; }
		[ColumnAttribute("Alt_Phone_Number")]
		[Column("Alt_Phone_Number")]
		public string AltPhoneNumber { get; set; }
		[ColumnAttribute("Fax_Phone_Number")]
		[Column("Fax_Phone_Number")]
		public string FaxPhoneNumber { get; set; }
		[ColumnAttribute("SubscriberManagerGUID")]
		[Column("SubscriberManagerGUID")]
		public Guid? SubscriberManagerGUID { get; set; }
		[ColumnAttribute("ResourceManagerGUID")]
		[Column("ResourceManagerGUID")]
		public Guid? ResourceManagerGUID { get; set; }
		[ColumnAttribute("Last_Login_Date")]
		[Column("Last_Login_Date")]
		public DateTime? LastLoginDate { get; set; }
		[ColumnAttribute("Last_Login_Location")]
		[Column("Last_Login_Location")]
		public string LastLoginLocation { get; set; }
		[ColumnAttribute("Last_Password_Change_Date")]
		[Column("Last_Password_Change_Date")]
		public DateTime? LastPasswordChangeDate { get; set; }
		/// <summary>
		/// Non-nullable flags default to false on a new DTO. The nullable flags further down keep
		/// null apart from false.
		/// </summary>
		[ColumnAttribute("Disabled")]
		[Column("Disabled")]
		public bool Disabled { get; set; }
		[ColumnAttribute("New_Unauthorized_User")]
		[Column("New_Unauthorized_User")]
		public bool NewUnauthorizedUser { get; set; }
		[ColumnAttribute("Operator_Number")]
		[Column("Operator_Number")]
		public string OperatorNumber { get; set; }
		[ColumnAttribute("User_Job_Title")]
		[Column("User_Job_Title")]
		public string UserJobTitle { get; set; }
		[ColumnAttribute("Is_System_Administrator")]
		[Column("Is_System_Administrator")]
		public bool IsSystemAdministrator { get; set; }
		[ColumnAttribute("Limit_By_Site")]
		[Column("Limit_By_Site")]
		public bool LimitBySite { get; set; }
		[ColumnAttribute("Window_Service_Account")]
		[Column("Window_Service_Account")]
		public bool WindowServiceAccount { get; set; }
		/// <summary>
		/// A byte holds only 0 to 255.
		/// </summary>
		[ColumnAttribute("UCE_Notifications")]
		[Column("UCE_Notifications")]
		public byte UCENotifications { get; set; }
		/// <summary>
		/// Nullable, so there are three states. IsMatch treats null as different from false.
		/// </summary>
		[ColumnAttribute("Exclude_From_Work_Order_Assignments")]
		[Column("Exclude_From_Work_Order_Assignments")]
		public bool? ExcludeFromWorkOrderAssignments { get; set; }
		[ColumnAttribute("Manage_Global_Reports")]
		[Column("Manage_Global_Reports")]
		public bool? ManageGlobalReports { get; set; }
		[ColumnAttribute("Manage_Record_Layouts")]
		[Column("Manage_Record_Layouts")]
		public bool? ManageRecordLayouts { get; set; }
		/// <summary>
		/// These permission columns are nullable bytes, so null stays separate from 0.
		/// </summary>
		[ColumnAttribute("File_Attachment_Permission")]
		[Column("File_Attachment_Permission")]
		public byte? FileAttachmentPermission { get; set; }
		[ColumnAttribute("Note_Permission")]
		[Column("Note_Permission")]
		public byte? NotePermission { get; set; }
		[ColumnAttribute("Note_Category_Permission")]
		[Column("Note_Category_Permission")]
		public byte? NoteCategoryPermission { get; set; }

		/// <summary>
		/// returns a copy of this DTO.
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
		   // Shallow copy. All members are value types, nullable value types or strings, so the
		   // copy is independent of the original.
		   return (DTOBasic)this.MemberwiseClone();
		}

	}

    public class Compare
    {
        /// <summary>
        /// Either argument being null throws. Strings compare ordinally and case-sensitively, so
        /// "Admin" and "admin" differ even where a database collation treats them as equal. Two
        /// nulls match, but null does not match false or 0. GUID is compared even though the key is
        /// User_Name.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)  return false;
            if (first.ParentUserGUID != second.ParentUserGUID)  return false;
            if (first.UserName != second.UserName)  return false;
            if (first.FirstName != second.FirstName)  return false;
            if (first.LastName != second.LastName)  return false;
            if (first.EmailAddress != second.EmailAddress)  return false;
            if (first.PhoneNumber != second.PhoneNumber)  return false;
            if (first.AltPhoneNumber != second.AltPhoneNumber)  return false;
            if (first.FaxPhoneNumber != second.FaxPhoneNumber)  return false;
            if (first.SubscriberManagerGUID != second.SubscriberManagerGUID)  return false;
            if (first.ResourceManagerGUID != second.ResourceManagerGUID)  return false;
            // Two nulls are equal. Otherwise the DateTime values are compared by ticks only, and
            // Kind is ignored.
            if (first.LastLoginDate != second.LastLoginDate)  return false;
            if (first.LastLoginLocation != second.LastLoginLocation)  return false;
            if (first.LastPasswordChangeDate != second.LastPasswordChangeDate)  return false;
            if (first.Disabled != second.Disabled)  return false;
            if (first.NewUnauthorizedUser != second.NewUnauthorizedUser)  return false;
            if (first.OperatorNumber != second.OperatorNumber)  return false;
            if (first.UserJobTitle != second.UserJobTitle)  return false;
            if (first.IsSystemAdministrator != second.IsSystemAdministrator)  return false;
            if (first.LimitBySite != second.LimitBySite)  return false;
            if (first.WindowServiceAccount != second.WindowServiceAccount)  return false;
            if (first.UCENotifications != second.UCENotifications)  return false;
            if (first.ExcludeFromWorkOrderAssignments != second.ExcludeFromWorkOrderAssignments)  return false;
            if (first.ManageGlobalReports != second.ManageGlobalReports)  return false;
            if (first.ManageRecordLayouts != second.ManageRecordLayouts)  return false;
            if (first.FileAttachmentPermission != second.FileAttachmentPermission)  return false;
            if (first.NotePermission != second.NotePermission)  return false;
            if (first.NoteCategoryPermission != second.NoteCategoryPermission)  return false;
            return true ;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a new helper on every call, built on this namespace's SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
    }
}
