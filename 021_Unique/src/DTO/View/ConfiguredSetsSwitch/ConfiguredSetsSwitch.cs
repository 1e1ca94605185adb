/*
 * Describes the ConfiguredSetsSwitch table or view. SchemaDef lists its name and fifteen column
 * names as constants, SchemaName returns the same strings with an optional table prefix, and
 * DTOBasic maps a row onto typed properties through paired Column attributes. Query binds DTOBasic
 * to CommonQuery. The three descriptions share no code, so they stay consistent only while their
 * literals match.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetsSwitch
{
	/// <summary>
	/// Because these values are const, they are compiled into any assembly that reads them, and
	/// that assembly must be rebuilt to see a change.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ConfiguredSetsSwitch";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdButtonNumber = "Button_Number";
		public const string FdButtonType = "Button_Type";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
		/// <summary>
		/// CosGUID is its own column beside ClassOfServiceGUID, as CorGUID is beside
		/// ClassOfRestrictionGUID. The pairs are not aliases, and each has its own DTOBasic
		/// property.
		/// </summary>
		public const string FdCosGUID = "CosGUID";
		public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
		public const string FdCorGUID = "CorGUID";
		public const string FdCustomerGroup = "Customer_Group";
		public const string FdCustomerSubGroup = "Customer_SubGroup";
		public const string FdDisplayName = "Display_Name";
		public const string FdPrimaryNumber = "Primary_Number";
		public const string FdPortName = "Port_Name";
	}
	/// <summary>
	/// Every method returns a fixed literal, optionally prefixed, so results do not depend on which
	/// instance is used.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "ConfiguredSetsSwitch";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string res = "GUID";
			// FnGUID(true) returns "ConfiguredSetsSwitch.GUID" and the default false returns
			// "GUID". Each Fn method in this class follows the same rule.
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string res = "SiteGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string res = "SwitchGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnButtonNumber(bool includeTableName = false)
		{
			string res = "Button_Number";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnButtonType(bool includeTableName = false)
		{
			string res = "Button_Type";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnDirectoryNumber(bool includeTableName = false)
		{
			string res = "Directory_Number";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnClassOfServiceGUID(bool includeTableName = false)
		{
			string res = "ClassOfServiceGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		/// <summary>
		/// FnCosGUID and FnClassOfServiceGUID return different columns, so the caller must pick the
		/// exact column wanted.
		/// </summary>
		public string FnCosGUID(bool includeTableName = false)
		{
			string res = "CosGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnClassOfRestrictionGUID(bool includeTableName = false)
		{
			string res = "ClassOfRestrictionGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnCorGUID(bool includeTableName = false)
		{
			string res = "CorGUID";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnCustomerGroup(bool includeTableName = false)
		{
			string res = "Customer_Group";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnCustomerSubGroup(bool includeTableName = false)
		{
			string res = "Customer_SubGroup";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnDisplayName(bool includeTableName = false)
		{
			string res = "Display_Name";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnPrimaryNumber(bool includeTableName = false)
		{
			string res = "Primary_Number";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string res = "Port_Name";
			if(includeTableName) res = "ConfiguredSetsSwitch." + res;
			return res;
		}
	}
	/// <summary>
	/// Each property carries a Utilities reflection Column attribute and an NPoco Column attribute
	/// with the same name. ExplicitColumns limits NPoco mapping to properties marked this way.
	/// </summary>
	[Serializable]
	[TableOrView("ConfiguredSetsSwitch")]
	[TableName("ConfiguredSetsSwitch")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField 
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]	
		public Guid  GUID { get; set; }
		
		/// <summary>
		/// SiteGUID is a plain Guid, while SwitchGUID and the four service and restriction GUIDs
		/// are nullable, so only the latter can hold a missing value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]	
		public Guid  SiteGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]	
		public Guid?  SwitchGUID { get; set; }
		
		/// <summary>
		/// Stored as byte, so the property holds only values from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]	
		public byte  ButtonNumber { get; set; }
		
		/// <summary>
		/// Also a byte limited to 0 to 255, and a newly constructed DTOBasic has 0 in both button
		/// fields.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Button_Type")]
		[Unique.Lib.NPoco.Column("Button_Type")]	
		public byte  ButtonType { get; set; }
		
		/// <summary>
		/// Directory_Number, Customer_Group and the other text columns are plain strings, so any of
		/// them can be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]	
		public string  DirectoryNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]	
		public Guid?  ClassOfServiceGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CosGUID")]
		[Unique.Lib.NPoco.Column("CosGUID")]	
		public Guid?  CosGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]	
		public Guid?  ClassOfRestrictionGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CorGUID")]
		[Unique.Lib.NPoco.Column("CorGUID")]	
		public Guid?  CorGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Customer_Group")]
		[Unique.Lib.NPoco.Column("Customer_Group")]	
		public string  CustomerGroup { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup")]
		[Unique.Lib.NPoco.Column("Customer_SubGroup")]	
		public string  CustomerSubGroup { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Display_Name")]
		[Unique.Lib.NPoco.Column("Display_Name")]	
		public string  DisplayName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
		[Unique.Lib.NPoco.Column("Primary_Number")]	
		public string  PrimaryNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		[Unique.Lib.NPoco.Column("Port_Name")]	
		public string  PortName { get; set; }
		
		/// <summary>
		/// Shallow copy by MemberwiseClone; since every property is a value type or a string,
		/// changing the copy never alters the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Adds nothing to CommonQuery and only fixes the row type as this namespace's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
