/*
 * Maps rows of the StandardSetTemplateCiscoPhone table to DTOBasic and supplies column-name
 * helpers, a field-by-field comparison and a typed query helper. SchemaDef is the one source of
 * column names for the Column attributes on DTOBasic and for the SchemaName methods. Those methods
 * return a column either bare or prefixed with the table name and a dot. Besides GUID and
 * StandardSetTemplateGUID, a row holds ten string columns and one byte? column, DeviceClass.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.StandardSetTemplateCiscoPhone
{
	public class SchemaDef
	{
	    /// <summary>
	    /// Unlike the CTI phone table, this table name has no underscores, while most column names
	    /// below do, such as Phone_Model_Name.
	    /// </summary>
	    public const string TableOrViewName = "StandardSetTemplateCiscoPhone";
	    public const string FdGUID = @"GUID";
	    public const string FdStandardSetTemplateGUID = @"StandardSetTemplateGUID";
	    public const string FdPhoneModelName = @"Phone_Model_Name";
	    public const string FdPhoneTemplateName = @"Phone_Template_Name";
	    public const string FdDescription = @"Description";
	    public const string FdDevicePool = @"Device_Pool";
	    public const string FdDeviceClass = @"Device_Class";
	    public const string FdCUCMMiscellaneous1 = @"CUCM_Miscellaneous_1";
	    public const string FdCUCMMiscellaneous2 = @"CUCM_Miscellaneous_2";
	    public const string FdCUCMMiscellaneous3 = @"CUCM_Miscellaneous_3";
	    public const string FdCUCMMiscellaneous4 = @"CUCM_Miscellaneous_4";
	    public const string FdCUCMMiscellaneous5 = @"CUCM_Miscellaneous_5";
	    public const string FdProtocol = @"Protocol";
	}	
	public class SchemaName
	{
		    /// <summary>
		    /// Repeats the table name as a literal instead of reading SchemaDef.TableOrViewName.
		    /// The Fn methods prefix with this value and the class attributes use the constant, so
		    /// a rename has to touch both.
		    /// </summary>
		    public string TableOrViewName()
        {
            return "StandardSetTemplateCiscoPhone";
        }
    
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
        /// FnPhoneModelName() returns "Phone_Model_Name" and FnPhoneModelName(true) returns
        /// "StandardSetTemplateCiscoPhone.Phone_Model_Name". Neither part is quoted or bracketed.
        /// </summary>
        public string FnPhoneModelName(bool includeTableName = false)
        {
            var output = SchemaDef.FdPhoneModelName;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnPhoneTemplateName(bool includeTableName = false)
        {
            var output = SchemaDef.FdPhoneTemplateName;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnDescription(bool includeTableName = false)
        {
            var output = SchemaDef.FdDescription;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnDevicePool(bool includeTableName = false)
        {
            var output = SchemaDef.FdDevicePool;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnDeviceClass(bool includeTableName = false)
        {
            var output = SchemaDef.FdDeviceClass;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// The five CUCMMiscellaneous methods differ only in the digit. FnCUCMMiscellaneous1(true)
        /// returns "StandardSetTemplateCiscoPhone.CUCM_Miscellaneous_1", with an underscore before
        /// the digit that the property name lacks.
        /// </summary>
        public string FnCUCMMiscellaneous1(bool includeTableName = false)
        {
            var output = SchemaDef.FdCUCMMiscellaneous1;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCUCMMiscellaneous2(bool includeTableName = false)
        {
            var output = SchemaDef.FdCUCMMiscellaneous2;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCUCMMiscellaneous3(bool includeTableName = false)
        {
            var output = SchemaDef.FdCUCMMiscellaneous3;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCUCMMiscellaneous4(bool includeTableName = false)
        {
            var output = SchemaDef.FdCUCMMiscellaneous4;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnCUCMMiscellaneous5(bool includeTableName = false)
        {
            var output = SchemaDef.FdCUCMMiscellaneous5;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        /// <summary>
        /// Protocol is a single-word column, so FnProtocol() returns "Protocol", the same text as
        /// the property name. The table prefix is still added when includeTableName is true.
        /// </summary>
        public string FnProtocol(bool includeTableName = false)
        {
            var output = SchemaDef.FdProtocol;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
    }
	/// <summary>
	/// Each property names its column through SchemaDef in both the Reflection and NPoco Column
	/// attributes, and GUID is declared as the key in both sets. A new column needs a constant,
	/// both attributes, an Fn method and a line in Compare.IsMatch.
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
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPhoneModelName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPhoneModelName)]
		    public string PhoneModelName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPhoneTemplateName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPhoneTemplateName)]
		    public string PhoneTemplateName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
		    public string Description { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDevicePool)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDevicePool)]
		    public string DevicePool { get; set; }
        /// <summary>
        /// A nullable byte, so IsMatch treats null and 0 as different, and two nulls as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeviceClass)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDeviceClass)]
		    public byte? DeviceClass { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCUCMMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous1)]
		    public string CUCMMiscellaneous1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCUCMMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous2)]
		    public string CUCMMiscellaneous2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCUCMMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous3)]
		    public string CUCMMiscellaneous3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCUCMMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous4)]
		    public string CUCMMiscellaneous4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCUCMMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCUCMMiscellaneous5)]
		    public string CUCMMiscellaneous5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdProtocol)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdProtocol)]
		    public string Protocol { get; set; }
        /// <summary>
        /// A shallow MemberwiseClone copies the Guids and DeviceClass by value and shares the ten
        /// string references. Since strings cannot change in place, setting a property on the copy
        /// does not alter the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	
	}
	public class Compare
	{
		/// <summary>
		/// Walks all thirteen properties in declaration order and returns false at the first
		/// mismatch, true only when every one matches. Strings compare ordinally and
		/// case-sensitively, so "SIP" and "sip" differ. Null and an empty string also differ. A
		/// null argument throws NullReferenceException at the GUID read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
		if (first.GUID != second.GUID){return false;}
		if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID){return false;}
		if (first.PhoneModelName != second.PhoneModelName){return false;}
		if (first.PhoneTemplateName != second.PhoneTemplateName){return false;}
		if (first.Description != second.Description){return false;}
		if (first.DevicePool != second.DevicePool){return false;}
		if (first.DeviceClass != second.DeviceClass){return false;}
		if (first.CUCMMiscellaneous1 != second.CUCMMiscellaneous1){return false;}
		if (first.CUCMMiscellaneous2 != second.CUCMMiscellaneous2){return false;}
		if (first.CUCMMiscellaneous3 != second.CUCMMiscellaneous3){return false;}
		if (first.CUCMMiscellaneous4 != second.CUCMMiscellaneous4){return false;}
		if (first.CUCMMiscellaneous5 != second.CUCMMiscellaneous5){return false;}
		if (first.Protocol != second.Protocol){return false;}
		return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call builds a new InstanceTableQuery for this namespace's DTOBasic and SchemaName;
		/// nothing is kept between calls.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
