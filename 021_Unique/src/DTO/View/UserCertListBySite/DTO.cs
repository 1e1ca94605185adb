/*
 * Maps rows of the UserCertListBySite view onto DTOBasic objects. Each object holds a nullable
 * site reference, user details, certificate fields and permission flags. DTOBasic's attributes
 * take column names from the static SchemaDef class at the end of the file; C# resolves that
 * reference regardless of declaration order. Query closes CommonQuery over DTOBasic. The columns
 * match UserCertListByProfile, except that SiteGUID takes the place of Profile_Name.
 */
#region [[ Using ]]

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

#endregion [[ Using ]]

namespace Unique.DTO.View.UserCertListBySite
{

#pragma warning disable 1591 

#region [[ DTO ]]

    /// <summary>
    /// The view name appears as a literal in both attributes and in SchemaDef.TableOrViewName, and
    /// all three must stay equal. Because of ExplicitColumns, NPoco maps only properties that carry
    /// its Column attribute.
    /// </summary>
    [TableOrView("UserCertListBySite")]
    [TableName("UserCertListBySite")]
	[Serializable]
    [ExplicitColumns]
    public class DTOBasic : 
        IDTOBase
        , 
        GUIDField
    {


        #region Field Properties
        /// <summary>
        /// This nullable Guid may be null, unlike GUID below. Check HasValue before using Value,
        /// which throws when there is no value.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
		public System.Nullable<System.Guid> SiteGUID { get; set; }
        /// <summary>
        /// Each property pairs an NPoco and a reflection Column attribute that name the same
        /// SchemaDef constant. A new property needs both.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName)]
		public string UserName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailAddress)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
		public string EmailAddress { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdSerialNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSerialNumber)]
		public string SerialNumber { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdEDIPI)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEDIPI)]
		public string EDIPI { get; set; }
        /// <summary>
        /// This array reference is shared between an object and its Copy.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdCertificateBytes)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCertificateBytes)]
		public byte[] CertificateBytes { get; set; }
        /// <summary>
        /// This is a plain byte, so it always holds a value from 0 to 255 and is never null in this
        /// object.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserStatus)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserStatus)]
		public byte UserStatus { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberManagerGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberManagerGUID)]
		public System.Nullable<System.Guid> SubscriberManagerGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceManagerGUID)]
		public System.Nullable<System.Guid> ResourceManagerGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastLoginDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastLoginDate)]
		public System.Nullable<System.DateTime> LastLoginDate { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastLoginLocation)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastLoginLocation)]
		public string LastLoginLocation { get; set; }
        /// <summary>
        /// These non-nullable flags hold false on a newly constructed instance.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdIsSystemAdministrator)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsSystemAdministrator)]
		public bool IsSystemAdministrator { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLimitBySite)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLimitBySite)]
		public bool LimitBySite { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdWindowServiceAccount)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWindowServiceAccount)]
		public bool WindowServiceAccount { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdUCENotifications)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUCENotifications)]
		public byte UCENotifications { get; set; }
        /// <summary>
        /// Nullable bools have three states. Null is not the same as false unless code maps it, for
        /// example with GetValueOrDefault().
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdExcludeFromWorkOrderAssignments)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExcludeFromWorkOrderAssignments)]
		public System.Nullable<bool> ExcludeFromWorkOrderAssignments { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdManageGlobalReports)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdManageGlobalReports)]
		public System.Nullable<bool> ManageGlobalReports { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdManageRecordLayouts)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdManageRecordLayouts)]
		public System.Nullable<bool> ManageRecordLayouts { get; set; }
        /// <summary>
        /// Each of these nullable bytes holds null or a value from 0 to 255.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdFileAttachmentPermission)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFileAttachmentPermission)]
		public System.Nullable<byte> FileAttachmentPermission { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdNotePermission)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNotePermission)]
		public System.Nullable<byte> NotePermission { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdNoteCategoryPermission)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNoteCategoryPermission)]
		public System.Nullable<byte> NoteCategoryPermission { get; set; }
		
        #endregion Field Properties

        #region [[ FunctionsCustomizable ]]
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Value types and strings become independent, but
        /// CertificateBytes still points at the original's array, so an element changed through one
        /// object shows in both.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
        #endregion [[ FunctionsCustomizable ]]

    } // end public class DTOBasic : IDTOBase

#endregion [[ DTO ]]

#region [[ Query ]]

    /// <summary>
    /// Adds no members. It only sets the row type of CommonQuery to DTOBasic.
    /// </summary>
    public class Query : DAODataCommand.CommonQuery<DTOBasic> { }

#endregion [[ Query ]]

#region [[ SchemaDef ]]

    /// <summary>
    /// The class is static, so it cannot be instantiated. Its const members are reached as
    /// SchemaDef.FdGUID and so on, just as in the non-static SchemaDef classes.
    /// </summary>
    public static class SchemaDef
    {
        public const string TableOrViewName = "UserCertListBySite";
		/// <summary>
		/// There are twenty-two column constants, one for each DTOBasic property. The spellings are
		/// the view's own and mix forms such as UserName and User_Status.
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";
		public const string FdGUID = "GUID";
		public const string FdUserName = "UserName";
		public const string FdEmailAddress = "EmailAddress";
		public const string FdSerialNumber = "SerialNumber";
		public const string FdEDIPI = "EDIPI";
		public const string FdCertificateBytes = "CertificateBytes";
		public const string FdUserStatus = "User_Status";
		public const string FdSubscriberManagerGUID = "SubscriberManagerGUID";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
		public const string FdLastLoginDate = "Last_Login_Date";
		public const string FdLastLoginLocation = "Last_Login_Location";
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

#endregion

}

#pragma warning restore 1591 
