/*
 * Maps rows of the Standard_Set_Template_Cisco_CTI_Phone table to DTOBasic and supplies column
 * naming, field-by-field comparison and a typed query helper. Column names are defined once as
 * SchemaDef constants, which feed both the Column attributes on DTOBasic and the Fn methods of
 * SchemaName. SchemaName.TableOrViewName() supplies the prefix those methods attach. Besides GUID
 * and StandardSetTemplateGUID, a row holds sixteen string columns, one byte? and one bool?.
 * Property names drop the underscores that column names keep, so SQL text has to take its names
 * from SchemaName or SchemaDef, not from the property names.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.StandardSetTemplateCiscoCtiPhone
{
	/// <summary>
	/// The table name here uses underscores, unlike the namespace and the
	/// StandardSetTemplateCiscoPhone table, so it cannot be derived from the type name and has to
	/// come from this constant.
	/// </summary>
	public class SchemaDef
	{
	    public const string TableOrViewName = "Standard_Set_Template_Cisco_CTI_Phone";
	    public const string FdGUID = @"GUID";
	    public const string FdStandardSetTemplateGUID = @"StandardSetTemplateGUID";
	    public const string FdDescription = @"Description";
	    public const string FdDevicePool = @"Device_Pool";
	    public const string FdCommonDeviceConfiguration = @"Common_Device_Configuration";
	    public const string FdCallingSearchSpace = @"Calling_Search_Space";
	    public const string FdLocation = @"Location";
	    public const string FdUserLocale = @"User_Locale";
	    public const string FdMediaResourceGroupList = @"Media_Resource_Group_List";
	    public const string FdNetworkHoldMOHAudioSource = @"Network_Hold_MOH_Audio_Source";
	    public const string FdUserHoldMOHAudioSource = @"User_Hold_MOH_Audio_Source";
	    public const string FdUseTrustedRelayPoint = @"Use_Trusted_Relay_Point";
	    public const string FdCallingPartyTransformationCallingSearchSpace = @"Calling_Party_Transformation_Calling_Search_Space";
	    public const string FdGeoLocation = @"GeoLocation";
	    public const string FdUseDevicePoolCallingPartyTransformationCSS = @"Use_Device_Pool_Calling_Party_Transformation_CSS";
	    public const string FdCTIMiscellaneous1 = @"CTI_Miscellaneous_1";
	    public const string FdCTIMiscellaneous2 = @"CTI_Miscellaneous_2";
	    public const string FdCTIMiscellaneous3 = @"CTI_Miscellaneous_3";
	    public const string FdCTIMiscellaneous4 = @"CTI_Miscellaneous_4";
	    public const string FdCTIMiscellaneous5 = @"CTI_Miscellaneous_5";
	}	
	public class SchemaName
	{
		    /// <summary>
		    /// Returns a literal equal to SchemaDef.TableOrViewName rather than the constant
		    /// itself. DTOBasic's class attributes use the constant and every Fn method uses this
		    /// literal, so both must change together.
		    /// </summary>
		    public string TableOrViewName()
        {
            return "Standard_Set_Template_Cisco_CTI_Phone";
        }
    
        /// <summary>
        /// For example, FnGUID() returns "GUID" and FnGUID(true) returns
        /// "Standard_Set_Template_Cisco_CTI_Phone.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnStandardSetTemplateGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdStandardSetTemplateGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// FnDescription(true) yields "Standard_Set_Template_Cisco_CTI_Phone.Description". The
        /// prefix carries no brackets or quotes, so callers building SQL get the names exactly as
        /// written in SchemaDef.
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            var output = SchemaDef.FdDescription;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// FnDevicePool(true) returns "Standard_Set_Template_Cisco_CTI_Phone.Device_Pool", the same
        /// column name as in the CiscoPhone table but with a different prefix.
        /// </summary>
        public string FnDevicePool(bool includeTableName = false)
        {
            var output = SchemaDef.FdDevicePool;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCommonDeviceConfiguration(bool includeTableName = false)
        {
            var output = SchemaDef.FdCommonDeviceConfiguration;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCallingSearchSpace(bool includeTableName = false)
        {
            var output = SchemaDef.FdCallingSearchSpace;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnLocation(bool includeTableName = false)
        {
            var output = SchemaDef.FdLocation;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnUserLocale(bool includeTableName = false)
        {
            var output = SchemaDef.FdUserLocale;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnMediaResourceGroupList(bool includeTableName = false)
        {
            var output = SchemaDef.FdMediaResourceGroupList;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// The property is NetworkHoldMOHAudioSource but the column is
        /// "Network_Hold_MOH_Audio_Source", so this method with true returns
        /// "Standard_Set_Template_Cisco_CTI_Phone.Network_Hold_MOH_Audio_Source", not the property
        /// name.
        /// </summary>
        public string FnNetworkHoldMOHAudioSource(bool includeTableName = false)
        {
            var output = SchemaDef.FdNetworkHoldMOHAudioSource;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnUserHoldMOHAudioSource(bool includeTableName = false)
        {
            var output = SchemaDef.FdUserHoldMOHAudioSource;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnUseTrustedRelayPoint(bool includeTableName = false)
        {
            var output = SchemaDef.FdUseTrustedRelayPoint;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// The longest column here: with true the result is
        /// "Standard_Set_Template_Cisco_CTI_Phone.Calling_Party_Transformation_Calling_Search_Space",
        /// built by the same concatenation as the shorter names.
        /// </summary>
        public string FnCallingPartyTransformationCallingSearchSpace(bool includeTableName = false)
        {
            var output = SchemaDef.FdCallingPartyTransformationCallingSearchSpace;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// The column is "GeoLocation" with no underscore, unlike the other multi-word columns.
        /// FnGeoLocation() returns "GeoLocation" unchanged, while FnUserLocale() returns
        /// "User_Locale".
        /// </summary>
        public string FnGeoLocation(bool includeTableName = false)
        {
            var output = SchemaDef.FdGeoLocation;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnUseDevicePoolCallingPartyTransformationCSS(bool includeTableName = false)
        {
            var output = SchemaDef.FdUseDevicePoolCallingPartyTransformationCSS;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// The five CTIMiscellaneous methods differ only in the trailing digit.
        /// FnCTIMiscellaneous3(true) returns
        /// "Standard_Set_Template_Cisco_CTI_Phone.CTI_Miscellaneous_3", where the digit follows an
        /// underscore that the property name omits.
        /// </summary>
        public string FnCTIMiscellaneous1(bool includeTableName = false)
        {
            var output = SchemaDef.FdCTIMiscellaneous1;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCTIMiscellaneous2(bool includeTableName = false)
        {
            var output = SchemaDef.FdCTIMiscellaneous2;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCTIMiscellaneous3(bool includeTableName = false)
        {
            var output = SchemaDef.FdCTIMiscellaneous3;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCTIMiscellaneous4(bool includeTableName = false)
        {
            var output = SchemaDef.FdCTIMiscellaneous4;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCTIMiscellaneous5(bool includeTableName = false)
        {
            var output = SchemaDef.FdCTIMiscellaneous5;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
	}
	/// <summary>
	/// Both attribute sets name each property's column through SchemaDef, and GUID is declared as
	/// the key both by the class-level NPoco attribute and by the property-level Reflection
	/// attribute. Adding a column needs a constant, both Column attributes, an Fn method and a
	/// comparison line in Compare.IsMatch to keep all four in step.
	/// </summary>
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
	public class DTOBasic : IDTOBase
		,GUIDField
	{        
		    [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		    [Unique.Utilities.DTO.Reflection.PrimaryKey]
		    public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetTemplateGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardSetTemplateGUID)]
		    public Guid StandardSetTemplateGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
		    public string Description { get; set; }
        /// <summary>
        /// The property is DevicePool but the stored column is Device_Pool; only the attributes
        /// link the two names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDevicePool)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDevicePool)]
		    public string DevicePool { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCommonDeviceConfiguration)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCommonDeviceConfiguration)]
		    public string CommonDeviceConfiguration { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallingSearchSpace)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallingSearchSpace)]
		    public string CallingSearchSpace { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLocation)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLocation)]
		    public string Location { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserLocale)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserLocale)]
		    public string UserLocale { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMediaResourceGroupList)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMediaResourceGroupList)]
		    public string MediaResourceGroupList { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNetworkHoldMOHAudioSource)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNetworkHoldMOHAudioSource)]
		    public string NetworkHoldMOHAudioSource { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserHoldMOHAudioSource)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserHoldMOHAudioSource)]
		    public string UserHoldMOHAudioSource { get; set; }
        /// <summary>
        /// Held as byte? rather than bool?, so Compare.IsMatch treats 1 and 2 as different values,
        /// and null as different from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUseTrustedRelayPoint)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUseTrustedRelayPoint)]
		    public byte? UseTrustedRelayPoint { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallingPartyTransformationCallingSearchSpace)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallingPartyTransformationCallingSearchSpace)]
		    public string CallingPartyTransformationCallingSearchSpace { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeoLocation)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGeoLocation)]
		    public string GeoLocation { get; set; }
        /// <summary>
        /// Three states: true, false and null. IsMatch counts null and false as different and two
        /// nulls as a match.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUseDevicePoolCallingPartyTransformationCSS)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUseDevicePoolCallingPartyTransformationCSS)]
		    public bool? UseDevicePoolCallingPartyTransformationCSS { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCTIMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCTIMiscellaneous1)]
		    public string CTIMiscellaneous1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCTIMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCTIMiscellaneous2)]
		    public string CTIMiscellaneous2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCTIMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCTIMiscellaneous3)]
		    public string CTIMiscellaneous3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCTIMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCTIMiscellaneous4)]
		    public string CTIMiscellaneous4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCTIMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCTIMiscellaneous5)]
		    public string CTIMiscellaneous5 { get; set; }
        /// <summary>
        /// A shallow MemberwiseClone copies the Guids, the byte? and the bool? by value, and the
        /// sixteen string properties share references with the original. Strings cannot be changed
        /// in place, so assigning a property on the copy leaves the original row untouched.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	
	}
	public class Compare
	{
		/// <summary>
		/// Checks all twenty properties in declaration order and returns true only if none differ.
		/// String properties compare by ordinal value, case-sensitively, so "Default" and "default"
		/// differ, and null differs from an empty string. A null first or second argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
		// GUID is compared first, so rows with different keys are rejected before any other field
		// is read.
		if (first.GUID != second.GUID){return false;}
		if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID){return false;}
		if (first.Description != second.Description){return false;}
		if (first.DevicePool != second.DevicePool){return false;}
		if (first.CommonDeviceConfiguration != second.CommonDeviceConfiguration){return false;}
		if (first.CallingSearchSpace != second.CallingSearchSpace){return false;}
		if (first.Location != second.Location){return false;}
		if (first.UserLocale != second.UserLocale){return false;}
		if (first.MediaResourceGroupList != second.MediaResourceGroupList){return false;}
		if (first.NetworkHoldMOHAudioSource != second.NetworkHoldMOHAudioSource){return false;}
		if (first.UserHoldMOHAudioSource != second.UserHoldMOHAudioSource){return false;}
		if (first.UseTrustedRelayPoint != second.UseTrustedRelayPoint){return false;}
		if (first.CallingPartyTransformationCallingSearchSpace != second.CallingPartyTransformationCallingSearchSpace){return false;}
		if (first.GeoLocation != second.GeoLocation){return false;}
		if (first.UseDevicePoolCallingPartyTransformationCSS != second.UseDevicePoolCallingPartyTransformationCSS){return false;}
		if (first.CTIMiscellaneous1 != second.CTIMiscellaneous1){return false;}
		if (first.CTIMiscellaneous2 != second.CTIMiscellaneous2){return false;}
		if (first.CTIMiscellaneous3 != second.CTIMiscellaneous3){return false;}
		if (first.CTIMiscellaneous4 != second.CTIMiscellaneous4){return false;}
		if (first.CTIMiscellaneous5 != second.CTIMiscellaneous5){return false;}
		return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Every call constructs a fresh InstanceTableQuery typed with this namespace's DTOBasic
		/// and SchemaName; nothing is cached between calls.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
