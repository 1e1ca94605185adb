/*
 * Maps the PassthroughDevice table into code. SchemaDef holds its identifiers as constants, and
 * SchemaName produces bare or table-qualified column names for query text. DTOBasic carries one
 * row, with each property bound to a column for both the project's mapper and NPoco. Compare
 * checks two rows for equality, and Query supplies a typed query helper. Four columns are held as
 * byte arrays: DTOBasic carries them and Copy shares them, but Compare leaves them out. Equality
 * in Compare is therefore judged on the other thirteen columns only.
 */
using System;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PassthroughDevice
{
    /// <summary>
    /// Each constant is passed as an attribute argument on DTOBasic, which is why it must be const.
    /// The strings must match the database column spelling exactly, including underscores such as
    /// "RSAKey_File_Path".
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "PassthroughDevice";
        public const string FdGUID = "GUID";
        public const string FdPassthroughDeviceName = "Passthrough_Device_Name";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdDeviceType = "Device_Type";
        public const string FdUserName = "User_Name";
        public const string FdPassword = "Password";
        public const string FdEnableSecret = "Enable_Secret";
        public const string FdIPAddress = "IP_Address";
        public const string FdInstallDate = "Install_Date";
        public const string FdDescription = "Description";
        public const string FdSettings = "Settings";
        public const string FdCommands = "Commands";
        public const string FdRSAKeyFilePath = "RSAKey_File_Path";
        public const string FdRSAKeyPassphrase = "RSAKey_Passphrase";
        public const string FdSSHAuthenticationMethod = "SSH_Authentication_Method";
        public const string FdNodeUserName = "Node_User_Name";
        public const string FdNodePassword = "Node_Password";
    }
    /// <summary>
    /// TableOrViewName returns its own literal rather than SchemaDef.TableOrViewName, so both must
    /// be edited together. Otherwise qualified names from the Fn methods would name a different
    /// table than the one DTOBasic is mapped to.
    /// </summary>
    public class SchemaName
    {
        #region ITableNameSpace
        public string TableOrViewName() { return "PassthroughDevice"; }
        #endregion

        /// <summary>
        /// Each Fn method returns the bare SchemaDef constant when includeTableName is false, and
        /// "PassthroughDevice." plus that constant when it is true. For example, FnGUID(true) gives
        /// "PassthroughDevice.GUID". No delimiters are added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnPassthroughDeviceName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPassthroughDeviceName;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSiteGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnDeviceType(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdDeviceType;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnUserName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdUserName;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnPassword(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPassword;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnEnableSecret(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdEnableSecret;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        /// <summary>
        /// Worked example: FnIPAddress(true) returns "PassthroughDevice.IP_Address". The C# member
        /// name drops the underscore, but the returned text keeps the column's database spelling.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdIPAddress;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnInstallDate(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdInstallDate;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnDescription(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdDescription;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnSettings(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSettings;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnCommands(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCommands;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnRSAKeyFilePath(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdRSAKeyFilePath;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnRSAKeyPassphrase(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdRSAKeyPassphrase;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnSSHAuthenticationMethod(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSSHAuthenticationMethod;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnNodeUserName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdNodeUserName;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnNodePassword(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdNodePassword;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
    }


    /// <summary>
    /// Holds one PassthroughDevice row. NPoco.ExplicitColumns limits NPoco to properties marked
    /// with NPoco.Column, so both attributes on each property must be kept, and both must name the
    /// same SchemaDef constant. GUID is declared as the primary key for both mappings.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Field(s)
        [PrimaryKeyAttribute]
		[Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

		[Column(SchemaDef.FdPassthroughDeviceName)]
        [NPoco.Column(SchemaDef.FdPassthroughDeviceName)]
        public string PassthroughDeviceName { get; set; }

		/// <summary>
		/// SiteGUID is a non-nullable Guid, so a new instance holds Guid.Empty here until it is
		/// set. This differs from the nullable DeviceType below.
		/// </summary>
		[Column(SchemaDef.FdSiteGUID)]
        [NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

		/// <summary>
		/// DeviceType is a nullable byte, so null stays distinct from 0, and the range is 0 through
		/// 255 when a value is present.
		/// </summary>
		[Column(SchemaDef.FdDeviceType)]
        [NPoco.Column(SchemaDef.FdDeviceType)]
        public byte? DeviceType { get; set; }

		[Column(SchemaDef.FdUserName)]
        [NPoco.Column(SchemaDef.FdUserName)]
        public string UserName { get; set; }

		/// <summary>
		/// Binary column held as byte[]. Copy shares this array with the copy, and Compare does not
		/// look at it.
		/// </summary>
		[Column(SchemaDef.FdPassword)]
        [NPoco.Column(SchemaDef.FdPassword)]
        public byte[] Password { get; set; }

		[Column(SchemaDef.FdEnableSecret)]
        [NPoco.Column(SchemaDef.FdEnableSecret)]
        public byte[] EnableSecret { get; set; }

		[Column(SchemaDef.FdIPAddress)]
        [NPoco.Column(SchemaDef.FdIPAddress)]
        public string IPAddress { get; set; }

		/// <summary>
		/// In Compare, a DateTime? pair matches when both are null or when their ticks are equal.
		/// DateTimeKind is not part of DateTime equality, so a Utc and a Local value with the same
		/// ticks match.
		/// </summary>
		[Column(SchemaDef.FdInstallDate)]
        [NPoco.Column(SchemaDef.FdInstallDate)]
        public DateTime? InstallDate { get; set; }

		[Column(SchemaDef.FdDescription)]
        [NPoco.Column(SchemaDef.FdDescription)]
        public string Description { get; set; }

		[Column(SchemaDef.FdSettings)]
        [NPoco.Column(SchemaDef.FdSettings)]
        public string Settings { get; set; }

		[Column(SchemaDef.FdCommands)]
        [NPoco.Column(SchemaDef.FdCommands)]
        public string Commands { get; set; }

		[Column(SchemaDef.FdRSAKeyFilePath)]
        [NPoco.Column(SchemaDef.FdRSAKeyFilePath)]
        public string RSAKeyFilePath { get; set; }

		/// <summary>
		/// Also byte[], like Password, EnableSecret and NodePassword, so the same sharing in Copy
		/// and omission from Compare apply here.
		/// </summary>
		[Column(SchemaDef.FdRSAKeyPassphrase)]
        [NPoco.Column(SchemaDef.FdRSAKeyPassphrase)]
        public byte[] RSAKeyPassphrase { get; set; }

		[Column(SchemaDef.FdSSHAuthenticationMethod)]
        [NPoco.Column(SchemaDef.FdSSHAuthenticationMethod)]
        public byte? SSHAuthenticationMethod { get; set; }

		[Column(SchemaDef.FdNodeUserName)]
        [NPoco.Column(SchemaDef.FdNodeUserName)]
        public string NodeUserName { get; set; }

		[Column(SchemaDef.FdNodePassword)]
        [NPoco.Column(SchemaDef.FdNodePassword)]
        public byte[] NodePassword { get; set; }
        #endregion

        #region Public Method(s)
        /// <summary>
        /// MemberwiseClone makes a shallow copy. The four byte[] properties end up referencing the
        /// same arrays in both objects, so writing into an array's contents through one object
        /// shows through the other. Assigning a new array to a property on one side does not affect
        /// the other side.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Compares thirteen of the seventeen properties and returns false at the first difference.
        /// Password, EnableSecret, RSAKeyPassphrase and NodePassword are skipped, so two rows that
        /// differ only in those still match. Strings compare ordinally and case-sensitively, and
        /// nullable values match when both are null. A null argument throws a
        /// NullReferenceException at the GUID access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.PassthroughDeviceName != second.PassthroughDeviceName)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.DeviceType != second.DeviceType)
                return false;
            if (first.UserName != second.UserName)
                return false;
            if (first.IPAddress != second.IPAddress)
                return false;
            if (first.InstallDate != second.InstallDate)
                return false;
            if (first.Description != second.Description)
                return false;
            if (first.Settings != second.Settings)
                return false;
            if (first.Commands != second.Commands)
                return false;
            if (first.RSAKeyFilePath != second.RSAKeyFilePath)
                return false;
            if (first.SSHAuthenticationMethod != second.SSHAuthenticationMethod)
                return false;
            if (first.NodeUserName != second.NodeUserName)
                return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery typed on this file's DTOBasic and SchemaName each time
        /// it is called. No instance is cached here.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
           return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
