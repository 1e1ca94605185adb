/*
 * Maps the User_Main table to C#. SchemaDef lists the table and 28 column names as constants.
 * SchemaName returns the same names from methods that can prefix "User_Main." for joins. DTOBasic
 * holds one row, binding each property to its column through a Reflection attribute and an NPoco
 * attribute, and it is keyed on User_Name, not GUID. Compare tests all 28 properties, and Query
 * returns a helper typed by DTOBasic and SchemaName. A column rename must be made in SchemaDef,
 * SchemaName and both Column attributes.
 */
namespace Unique.DTO.Table.UserMain
{
    using System;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

	// <summary>
	// Definition Of Schema
	// </summary>
	public class SchemaDef
	{
	 /// <summary>
	 /// The constants are column names as stored in the table, with underscores, and they differ
	 /// from the DTOBasic property names. For example, FdUserName is "User_Name", while the
	 /// property is UserName.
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
	 /// SchemaName returns the same strings as SchemaDef, but from instance methods. That lets it
	 /// serve as the second type argument of InstanceTableQuery in GetHelper. TableOrViewName here
	 /// and the SchemaDef constant must stay equal.
	 /// </summary>
	 public string TableOrViewName()
	 {
		return "User_Main";
	 }

	 /// <summary>
	 /// Gives "GUID", or "User_Main.GUID" when includeTableName is true. The qualified form keeps
	 /// the column unambiguous once another table with a GUID column is joined in.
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
	 /// <summary>
	 /// FnUserName(true) gives "User_Main.User_Name". This is the key column of DTOBasic, so it is
	 /// the name to use when a query filters or joins on the row's identity.
	 /// </summary>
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
	 /// <summary>
	 /// Every Fn method from here to the end of the class uses the same two-step pattern: start
	 /// from the bare column name, then prepend "User_Main." only when includeTableName is true.
	 /// The default false gives the bare name.
	 /// </summary>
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
	 /// <summary>
	 /// The last Fn method. A new column needs a matching method added in this same pattern, along
	 /// with a SchemaDef constant.
	 /// </summary>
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
    /// The key is User_Name for both attribute sets, through the class-level NPoco PrimaryKey and
    /// the Reflection PrimaryKey on UserName. Row identity for these mappings is therefore the user
    /// name, while GUID is still carried for GUIDField.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("User_Main")]
    [TableName("User_Main")]
    [Unique.Lib.NPoco.PrimaryKey("User_Name")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID carries no PrimaryKey attribute here, unlike the other tables' DTOs. It is mapped
		/// as an ordinary column that also fills the GUIDField interface.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// ParentUserGUID and the two manager GUIDs below are Guid?, so they can be null. IsMatch
		/// treats two nulls as equal and a null against any value as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ParentUserGUID")]
		[Unique.Lib.NPoco.Column("ParentUserGUID")]
		public Guid? ParentUserGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
		[Unique.Lib.NPoco.Column("User_Name")]
		public string UserName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("First_Name")]
		[Unique.Lib.NPoco.Column("First_Name")]
		public string FirstName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Name")]
		[Unique.Lib.NPoco.Column("Last_Name")]
		public string LastName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Email_Address")]
		[Unique.Lib.NPoco.Column("Email_Address")]
		public string EmailAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Phone_Number")]
		[Unique.Lib.NPoco.Column("Phone_Number")]
		public string PhoneNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Alt_Phone_Number")]
		[Unique.Lib.NPoco.Column("Alt_Phone_Number")]
		public string AltPhoneNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Fax_Phone_Number")]
		[Unique.Lib.NPoco.Column("Fax_Phone_Number")]
		public string FaxPhoneNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SubscriberManagerGUID")]
		[Unique.Lib.NPoco.Column("SubscriberManagerGUID")]
		public Guid? SubscriberManagerGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID")]
		[Unique.Lib.NPoco.Column("ResourceManagerGUID")]
		public Guid? ResourceManagerGUID { get; set; }
		/// <summary>
		/// Both login-related dates and the password date are DateTime?, so an instance can hold
		/// null for them. A new DTOBasic starts with both null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Last_Login_Date")]
		[Unique.Lib.NPoco.Column("Last_Login_Date")]
		public DateTime? LastLoginDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Login_Location")]
		[Unique.Lib.NPoco.Column("Last_Login_Location")]
		public string LastLoginLocation { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Password_Change_Date")]
		[Unique.Lib.NPoco.Column("Last_Password_Change_Date")]
		public DateTime? LastPasswordChangeDate { get; set; }
		/// <summary>
		/// The plain bool columns from Disabled through WindowServiceAccount always hold true or
		/// false in the DTO. A new instance starts at false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Disabled")]
		[Unique.Lib.NPoco.Column("Disabled")]
		public bool Disabled { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("New_Unauthorized_User")]
		[Unique.Lib.NPoco.Column("New_Unauthorized_User")]
		public bool NewUnauthorizedUser { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Operator_Number")]
		[Unique.Lib.NPoco.Column("Operator_Number")]
		public string OperatorNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("User_Job_Title")]
		[Unique.Lib.NPoco.Column("User_Job_Title")]
		public string UserJobTitle { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Is_System_Administrator")]
		[Unique.Lib.NPoco.Column("Is_System_Administrator")]
		public bool IsSystemAdministrator { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Limit_By_Site")]
		[Unique.Lib.NPoco.Column("Limit_By_Site")]
		public bool LimitBySite { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Window_Service_Account")]
		[Unique.Lib.NPoco.Column("Window_Service_Account")]
		public bool WindowServiceAccount { get; set; }
		/// <summary>
		/// UCENotifications is a plain byte, so it ranges from 0 to 255 and starts at 0.
		/// FileAttachmentPermission and the two note permissions below are byte?, so they can also
		/// be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UCE_Notifications")]
		[Unique.Lib.NPoco.Column("UCE_Notifications")]
		public byte UCENotifications { get; set; }
		/// <summary>
		/// The three bool? columns are three-state: true, false or null. Code that reads them has
		/// to handle null rather than assume false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Exclude_From_Work_Order_Assignments")]
		[Unique.Lib.NPoco.Column("Exclude_From_Work_Order_Assignments")]
		public bool? ExcludeFromWorkOrderAssignments { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Manage_Global_Reports")]
		[Unique.Lib.NPoco.Column("Manage_Global_Reports")]
		public bool? ManageGlobalReports { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Manage_Record_Layouts")]
		[Unique.Lib.NPoco.Column("Manage_Record_Layouts")]
		public bool? ManageRecordLayouts { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("File_Attachment_Permission")]
		[Unique.Lib.NPoco.Column("File_Attachment_Permission")]
		public byte? FileAttachmentPermission { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Note_Permission")]
		[Unique.Lib.NPoco.Column("Note_Permission")]
		public byte? NotePermission { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Note_Category_Permission")]
		[Unique.Lib.NPoco.Column("Note_Category_Permission")]
		public byte? NoteCategoryPermission { get; set; }

		/// <summary>
		/// returns a copy of this DTO.
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
		   // Shallow copy via MemberwiseClone. Every property is a value type, a nullable value
		   // type or an immutable string, so changing the copy's properties leaves the original
		   // unchanged.
		   return (DTOBasic)this.MemberwiseClone();
		}

	}

    public class Compare
    {
        /// <summary>
        /// Compares all 28 properties in declaration order and returns false at the first
        /// difference. Strings match by value, DateTime? values by ticks and null state, and
        /// nullable bytes and bools by value or both null. A null argument throws
        /// NullReferenceException.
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
		/// Each call builds a new InstanceTableQuery for DTOBasic and SchemaName. Callers get a
		/// fresh helper every time, and no state is shared between calls.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
    }
}
