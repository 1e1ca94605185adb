/*
 * Maps rows of the UserCertListByProfile view onto DTOBasic objects. Each object holds a profile
 * name, user details, certificate fields and a set of permission flags. SchemaDef supplies the
 * view and column names as constants; each DTOBasic property uses one of them in its Column
 * attributes, and Query closes CommonQuery over DTOBasic. Several properties are Nullable value
 * types, so check HasValue before reading Value; the rest always hold a value.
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

namespace Unique.DTO.View.UserCertListByProfile
{

#pragma warning disable 1591 

    /// <summary>
    /// There are twenty-two column constants, one for each DTOBasic property. Spellings are mixed,
    /// such as UserName and EmailAddress without underscores next to User_Status, and each must
    /// match the view exactly.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "UserCertListByProfile";
		public const string FdProfileName = "Profile_Name";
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

#region [[ DTO ]]

    /// <summary>
    /// The view name is written as a literal twice here and once more in SchemaDef.TableOrViewName,
    /// so keep all three equal. With ExplicitColumns, NPoco ignores any property that lacks its
    /// Column attribute.
    /// </summary>
    [TableOrView("UserCertListByProfile")]
    [TableName("UserCertListByProfile")]
	[Serializable]
    [ExplicitColumns]
    public class DTOBasic : 
        IDTOBase
        , 
        GUIDField
    {


        #region Field Properties
        /// <summary>
        /// Every property names the same SchemaDef constant in both its NPoco and its reflection
        /// Column attribute. Add both attributes to any new property.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdProfileName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdProfileName)]
		public string ProfileName { get; set; }
        /// <summary>
        /// This is a non-nullable Guid. An instance created in code and never assigned holds
        /// Guid.Empty.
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
        /// This is a reference to a byte array. Copy below shares this array with the original
        /// rather than duplicating it.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdCertificateBytes)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCertificateBytes)]
		public byte[] CertificateBytes { get; set; }
        /// <summary>
        /// This is a plain byte, so it always holds a value from 0 to 255 and can never be null in
        /// this object.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserStatus)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserStatus)]
		public byte UserStatus { get; set; }
        /// <summary>
        /// These two Guids are nullable and may be null, unlike GUID.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberManagerGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberManagerGUID)]
		public System.Nullable<System.Guid> SubscriberManagerGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceManagerGUID)]
		public System.Nullable<System.Guid> ResourceManagerGUID { get; set; }
        /// <summary>
        /// This can be null. Reading Value when HasValue is false throws InvalidOperationException.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastLoginDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastLoginDate)]
		public System.Nullable<System.DateTime> LastLoginDate { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastLoginLocation)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastLoginLocation)]
		public string LastLoginLocation { get; set; }
        /// <summary>
        /// These three flags and UCENotifications are non-nullable, so they always hold true or
        /// false, or a byte value.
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
        /// Nullable bools have three states: null, true and false. Code that treats null as false
        /// must do so explicitly, for example with GetValueOrDefault().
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
        /// These three permission values are nullable bytes, each holding null or a value from 0 to
        /// 255.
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
        /// Makes a shallow copy. Value-type and string fields become independent, but
        /// CertificateBytes points at the same array. Writing into copy.CertificateBytes[0] also
        /// changes the original; assign a new array to separate them.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
        #endregion [[ FunctionsCustomizable ]]

    } // end public class DTOBasic : IDTOBase

#endregion [[ DTO ]]

#region [[ Query ]]

    /// <summary>
    /// Fixes CommonQuery's row type to DTOBasic and adds no members.
    /// </summary>
    public class Query : DAODataCommand.CommonQuery<DTOBasic> { }

#endregion [[ Query ]]

}

#pragma warning restore 1591 
