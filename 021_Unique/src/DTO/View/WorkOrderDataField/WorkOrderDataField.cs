/*
 * Describes the WorkOrderDataField database object in three ways. SchemaDef lists its column names
 * as constants, and SchemaName returns them from methods with an optional "WorkOrderDataField."
 * prefix. DTOBasic is a row type whose properties are bound to the same columns through Column
 * attributes from both the NPoco library and the DTO reflection library. Query specialises the
 * generic CommonQuery base for DTOBasic and adds only a parameterless constructor. The column
 * strings are repeated in all three classes, so a renamed or added column has to be changed in
 * each.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel; 

using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderDataField
{
    /// <summary>
    /// Constants are copied into callers at compile time, so other assemblies see a changed value
    /// only after they are rebuilt.
    /// </summary>
    public class SchemaDef{
        public const string TableOrViewName = "WorkOrderDataField";
        public const string FdGUID = "GUID";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdOrderWorkCenterGUID = "OrderWorkCenterGUID";
        public const string FdFieldGUID = "FieldGUID";
        public const string FdFieldPosition = "FieldPosition";
        public const string FdDisplayName = "DisplayName";
        /// <summary>
        /// The lowercase db prefix of the column is kept in the C# name, giving FddbTableName. The
        /// same spelling appears in FndbTableName and in the dbTableName property.
        /// </summary>
        public const string FddbTableName = "db_Table_Name";
        public const string FdStandardFieldName = "Standard_Field_Name";
        public const string FdValue = "Value";
        public const string FdExtendedValue = "ExtendedValue";
        public const string FdIsOptional = "IsOptional";
        public const string FdIsComponent = "IsComponent";
        public const string FdMask = "Mask";
        public const string FdMinimumLength = "Minimum_Length";
        public const string FdMaximumLength = "Maximum_Length";
        public const string FdIsDropDown = "Is_Drop_Down";
        public const string FdIsCurrency = "Is_Currency";
        public const string FdCustomFieldHelp = "Custom_Field_Help";
    }
	/// <summary>
	/// Stateless instance methods, each returning its column name, prefixed with
	/// "WorkOrderDataField." only when includeTableName is true. For example, FnFieldGUID() returns
	/// "FieldGUID" and FnFieldGUID(true) returns "WorkOrderDataField.FieldGUID".
	/// </summary>
	public class SchemaName{
		public string TableOrViewName() {
			return "WorkOrderDataField";
		}
		public string FnGUID(bool includeTableName=false){
			var ls = "GUID";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnOrderGUID(bool includeTableName=false){
			var ls = "OrderGUID";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnOrderWorkCenterGUID(bool includeTableName=false){
			var ls = "OrderWorkCenterGUID";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnFieldGUID(bool includeTableName=false){
			var ls = "FieldGUID";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnFieldPosition(bool includeTableName=false){
			var ls = "FieldPosition";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnDisplayName(bool includeTableName=false){
			var ls = "DisplayName";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		/// <summary>
		/// The column strings here must stay identical to SchemaDef and to the Column attributes on
		/// DTOBasic, since nothing in the code ties the three copies together.
		/// </summary>
		public string FndbTableName(bool includeTableName=false){
			var ls = "db_Table_Name";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnStandardFieldName(bool includeTableName=false){
			var ls = "Standard_Field_Name";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnValue(bool includeTableName=false){
			var ls = "Value";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnExtendedValue(bool includeTableName=false){
			var ls = "ExtendedValue";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnIsOptional(bool includeTableName=false){
			var ls = "IsOptional";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnIsComponent(bool includeTableName=false){
			var ls = "IsComponent";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnMask(bool includeTableName=false){
			var ls = "Mask";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnMinimumLength(bool includeTableName=false){
			var ls = "Minimum_Length";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnMaximumLength(bool includeTableName=false){
			var ls = "Maximum_Length";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnIsDropDown(bool includeTableName=false){
			var ls = "Is_Drop_Down";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnIsCurrency(bool includeTableName=false){
			var ls = "Is_Currency";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
		public string FnCustomFieldHelp(bool includeTableName=false){
			var ls = "Custom_Field_Help";
			if(includeTableName){ ls = "WorkOrderDataField."+ls; }
			return ls;
		}
	}

	/// <summary>
	/// Serializable marks the type for .NET runtime serialization. TableOrView and TableName each
	/// name the same object, one for each attribute library. Under NPoco's ExplicitColumns, only
	/// properties that carry a Column attribute are mapped, so a new property added without one is
	/// left out of the mapping.
	/// </summary>
	[Serializable]
	[TableOrView("WorkOrderDataField")]
	[TableName("WorkOrderDataField")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField {

		/// <summary>
		/// Each property carries two Column attributes, written with full names because both
		/// Unique.Lib.NPoco and Unique.Utilities.DTO.Reflection are imported and both define
		/// Column. An unqualified Column would fail to compile as an ambiguous reference. The two
		/// attribute strings must match each other and the SchemaDef constant.
		/// </summary>
		[Unique.Lib.NPoco.Column ("GUID")]
		[Unique.Utilities.DTO.Reflection.Column ("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column ("OrderGUID")]
		[Unique.Utilities.DTO.Reflection.Column ("OrderGUID")]
		public Guid OrderGUID { get; set; }

		[Unique.Lib.NPoco.Column ("OrderWorkCenterGUID")]
		[Unique.Utilities.DTO.Reflection.Column ("OrderWorkCenterGUID")]
		public Guid OrderWorkCenterGUID { get; set; }

		[Unique.Lib.NPoco.Column ("FieldGUID")]
		[Unique.Utilities.DTO.Reflection.Column ("FieldGUID")]
		public Guid FieldGUID { get; set; }

		/// <summary>
		/// Int16 limits FieldPosition to the range -32768 through 32767.
		/// </summary>
		[Unique.Lib.NPoco.Column ("FieldPosition")]
		[Unique.Utilities.DTO.Reflection.Column ("FieldPosition")]
		public Int16 FieldPosition { get; set; }

		[Unique.Lib.NPoco.Column ("DisplayName")]
		[Unique.Utilities.DTO.Reflection.Column ("DisplayName")]
		public string DisplayName { get; set; }

		/// <summary>
		/// The property name drops the underscores of db_Table_Name, so the mapping depends on the
		/// attribute string rather than on the property name.
		/// </summary>
		[Unique.Lib.NPoco.Column ("db_Table_Name")]
		[Unique.Utilities.DTO.Reflection.Column ("db_Table_Name")]
		public string dbTableName { get; set; }

		[Unique.Lib.NPoco.Column ("Standard_Field_Name")]
		[Unique.Utilities.DTO.Reflection.Column ("Standard_Field_Name")]
		public string StandardFieldName { get; set; }

		[Unique.Lib.NPoco.Column ("Value")]
		[Unique.Utilities.DTO.Reflection.Column ("Value")]
		public string Value { get; set; }

		[Unique.Lib.NPoco.Column ("ExtendedValue")]
		[Unique.Utilities.DTO.Reflection.Column ("ExtendedValue")]
		public string ExtendedValue { get; set; }

		/// <summary>
		/// IsOptional is a plain bool and cannot hold null. The bool? flags IsComponent, IsDropDown
		/// and IsCurrency below can hold null to carry a missing value.
		/// </summary>
		[Unique.Lib.NPoco.Column ("IsOptional")]
		[Unique.Utilities.DTO.Reflection.Column ("IsOptional")]
		public bool IsOptional { get; set; }

		[Unique.Lib.NPoco.Column ("IsComponent")]
		[Unique.Utilities.DTO.Reflection.Column ("IsComponent")]
		public bool? IsComponent { get; set; }

		[Unique.Lib.NPoco.Column ("Mask")]
		[Unique.Utilities.DTO.Reflection.Column ("Mask")]
		public string Mask { get; set; }

		/// <summary>
		/// As byte?, MinimumLength and MaximumLength each hold 0 through 255, with null available
		/// when there is no value.
		/// </summary>
		[Unique.Lib.NPoco.Column ("Minimum_Length")]
		[Unique.Utilities.DTO.Reflection.Column ("Minimum_Length")]
		public byte? MinimumLength { get; set; }

		[Unique.Lib.NPoco.Column ("Maximum_Length")]
		[Unique.Utilities.DTO.Reflection.Column ("Maximum_Length")]
		public byte? MaximumLength { get; set; }

		[Unique.Lib.NPoco.Column ("Is_Drop_Down")]
		[Unique.Utilities.DTO.Reflection.Column ("Is_Drop_Down")]
		public bool? IsDropDown { get; set; }

		[Unique.Lib.NPoco.Column ("Is_Currency")]
		[Unique.Utilities.DTO.Reflection.Column ("Is_Currency")]
		public bool? IsCurrency { get; set; }

		[Unique.Lib.NPoco.Column ("Custom_Field_Help")]
		[Unique.Utilities.DTO.Reflection.Column ("Custom_Field_Help")]
		public string CustomFieldHelp { get; set; }



		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
		/// value type or an immutable string, so changing a property on the copy never affects the
		/// original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic)this.MemberwiseClone();
		} 
  

	}
	/// <summary>
	/// Closes the generic CommonQuery over DTOBasic; the constructor only forwards to the
	/// parameterless base constructor.
	/// </summary>
	public class Query: CommonQuery<DTOBasic>{ 
   
    	public Query(): base()  {}
	}
	
}
