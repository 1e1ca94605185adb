/*
 * Maps rows of the StandardSetTemplateButtonFeatureParameter table to DTOBasic and supplies
 * helpers for that object. SchemaDef holds the column names as constants, and both the attributes
 * on DTOBasic and the SchemaName methods read them, so editing a constant renames the column in
 * the mapping and in qualified names together. DTOBasic carries one row, Compare checks two rows
 * field by field, and Query hands out a query helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.StandardSetTemplateButtonFeatureParameter
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "StandardSetTemplateButtonFeatureParameter";
	    public const string FdGUID = @"GUID";
	    public const string FdStandardSetTemplateButtonFeatureGUID = @"StandardSetTemplateButtonFeatureGUID";
	    public const string FdSwitchFeatureCodeCustomFieldGUID = @"SwitchFeatureCodeCustomFieldGUID";
	    public const string FdFeatureSettingValue = @"Feature_Setting_Value";
	    public const string FdFeatureSettingPosition = @"Feature_Setting_Position";
	}	
	public class SchemaName
	{
		    /// <summary>
		    /// Repeats the table name as a literal rather than using SchemaDef.TableOrViewName. The
		    /// Fn methods prefix with this value while the class attributes use the constant, so
		    /// the two must stay equal.
		    /// </summary>
		    public string TableOrViewName()
        {
            return "StandardSetTemplateButtonFeatureParameter";
        }
    
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnStandardSetTemplateButtonFeatureGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdStandardSetTemplateButtonFeatureGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnSwitchFeatureCodeCustomFieldGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchFeatureCodeCustomFieldGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnFeatureSettingValue(bool includeTableName = false)
        {
            var output = SchemaDef.FdFeatureSettingValue;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
        public string FnFeatureSettingPosition(bool includeTableName = false)
        {
            var output = SchemaDef.FdFeatureSettingPosition;
            if (includeTableName)
                output = TableOrViewName() + "." + output;
    
            return output;
        }
	}
	/// <summary>
	/// Each property carries a Column attribute from both Unique.Utilities.DTO.Reflection and
	/// Unique.Lib.NPoco, and the key is declared in both sets. A new column therefore needs a
	/// SchemaDef constant, both attributes, an Fn method and a line in Compare.IsMatch.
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
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetTemplateButtonFeatureGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardSetTemplateButtonFeatureGUID)]
		    public Guid StandardSetTemplateButtonFeatureGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchFeatureCodeCustomFieldGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchFeatureCodeCustomFieldGUID)]
		    public Guid SwitchFeatureCodeCustomFieldGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureSettingValue)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureSettingValue)]
		    public string FeatureSettingValue { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureSettingPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureSettingPosition)]
		    public Guid? FeatureSettingPosition { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy: the Guid and Guid? values are copied, and the
        /// FeatureSettingValue string reference is shared. Strings cannot change in place, so
        /// setting properties on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	
	}
	public class Compare
	{
		/// <summary>
		/// Compares fields in declaration order and returns false at the first difference. Strings
		/// compare by value and are case-sensitive. Two nulls count as equal, but null against a
		/// value does not. A null argument throws NullReferenceException at the GUID read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
		if (first.GUID != second.GUID){return false;}
		if (first.StandardSetTemplateButtonFeatureGUID != second.StandardSetTemplateButtonFeatureGUID){return false;}
		if (first.SwitchFeatureCodeCustomFieldGUID != second.SwitchFeatureCodeCustomFieldGUID){return false;}
		if (first.FeatureSettingValue != second.FeatureSettingValue){return false;}
		if (first.FeatureSettingPosition != second.FeatureSettingPosition){return false;}
		return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Constructs a new InstanceTableQuery on every call; nothing is cached.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
