/*
 * Describes the CellPhoneCustomerCode view. Unlike the other views in this namespace family, it
 * has no SchemaDef constants class. SchemaName's methods are therefore the only named source of
 * its column strings, returned bare or prefixed with "CellPhoneCustomerCode.". DTOBasic is the row
 * type; it is mapped by matching reflection and NPoco Column attributes and also implements
 * GUIDField. Query binds CommonQuery to it.
 */
using System;

using Unique.CoreBase.DTO;
using Lib = Unique.Lib;
using Utility = Unique.Utilities;

namespace Unique.DTO.View.CellPhoneCustomerCode
{
	public class SchemaName
	{
		public string TableOrViewName() { return "CellPhoneCustomerCode"; }

		/// <summary>
		/// FnGUID() returns "GUID" and FnGUID(true) returns "CellPhoneCustomerCode.GUID". The
		/// prefix keeps this GUID apart from other views' GUID columns in a joined query.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string fieldName = "GUID"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSite(bool includeTableName = false) 
		{ 
			string fieldName = "Site"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrganizationName(bool includeTableName = false) 
		{ 
			string fieldName = "Organization_Name"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrganizationPath(bool includeTableName = false) 
		{ 
			string fieldName = "Organization_Path"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCustomerCode(bool includeTableName = false) 
		{ 
			string fieldName = "Customer_Code"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTelephoneNumber(bool includeTableName = false) 
		{ 
			string fieldName = "Telephone_Number"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSubscriber(bool includeTableName = false) 
		{ 
			string fieldName = "Subscriber"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnJobDescription(bool includeTableName = false) 
		{ 
			string fieldName = "Job_Description"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// The five Cell_Misc methods differ only in the trailing digit, which is part of the
		/// column name. For example, FnCellMisc3(true) gives "CellPhoneCustomerCode.Cell_Misc_3";
		/// the C# names drop the underscores but the strings keep them.
		/// </summary>
		public string FnCellMisc1(bool includeTableName = false) 
		{ 
			string fieldName = "Cell_Misc_1"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCellMisc2(bool includeTableName = false) 
		{ 
			string fieldName = "Cell_Misc_2"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCellMisc3(bool includeTableName = false) 
		{ 
			string fieldName = "Cell_Misc_3"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCellMisc4(bool includeTableName = false) 
		{ 
			string fieldName = "Cell_Misc_4"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCellMisc5(bool includeTableName = false) 
		{ 
			string fieldName = "Cell_Misc_5"; 
			if(includeTableName)
			{
				fieldName = "CellPhoneCustomerCode" + "." + fieldName;
			}
			return fieldName;
		}
		
	}

	/// <summary>
	/// The view name is given once per attribute set and must match SchemaName.TableOrViewName.
	/// ExplicitColumns limits NPoco to properties that carry its Column attribute.
	/// </summary>
	[Utility.DTO.Reflection.TableOrView("CellPhoneCustomerCode")]
	[Lib.NPoco.TableName("CellPhoneCustomerCode")]
	[Lib.NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID is the only non-nullable property here; all the others are strings. A new instance
		/// therefore holds default(Guid) until GUID is set or a row is loaded.
		/// </summary>
		[Utility.DTO.Reflection.Column("GUID")]
		[Lib.NPoco.Column("GUID")] 
		public Guid GUID { get; set; }
		[Utility.DTO.Reflection.Column("Site")]
		[Lib.NPoco.Column("Site")] 
		public string Site { get; set; }
		[Utility.DTO.Reflection.Column("Organization_Name")]
		[Lib.NPoco.Column("Organization_Name")] 
		public string OrganizationName { get; set; }
		[Utility.DTO.Reflection.Column("Organization_Path")]
		[Lib.NPoco.Column("Organization_Path")] 
		public string OrganizationPath { get; set; }
		[Utility.DTO.Reflection.Column("Customer_Code")]
		[Lib.NPoco.Column("Customer_Code")] 
		public string CustomerCode { get; set; }
		[Utility.DTO.Reflection.Column("Telephone_Number")]
		[Lib.NPoco.Column("Telephone_Number")] 
		public string TelephoneNumber { get; set; }
		[Utility.DTO.Reflection.Column("Subscriber")]
		[Lib.NPoco.Column("Subscriber")] 
		public string Subscriber { get; set; }
		[Utility.DTO.Reflection.Column("Job_Description")]
		[Lib.NPoco.Column("Job_Description")] 
		public string JobDescription { get; set; }
		/// <summary>
		/// CellMisc1 to CellMisc5 are plain strings with no constraint in this type, so any value
		/// the view returns, including null, is accepted.
		/// </summary>
		[Utility.DTO.Reflection.Column("Cell_Misc_1")]
		[Lib.NPoco.Column("Cell_Misc_1")] 
		public string CellMisc1 { get; set; }
		[Utility.DTO.Reflection.Column("Cell_Misc_2")]
		[Lib.NPoco.Column("Cell_Misc_2")] 
		public string CellMisc2 { get; set; }
		[Utility.DTO.Reflection.Column("Cell_Misc_3")]
		[Lib.NPoco.Column("Cell_Misc_3")] 
		public string CellMisc3 { get; set; }
		[Utility.DTO.Reflection.Column("Cell_Misc_4")]
		[Lib.NPoco.Column("Cell_Misc_4")] 
		public string CellMisc4 { get; set; }
		[Utility.DTO.Reflection.Column("Cell_Misc_5")]
		[Lib.NPoco.Column("Cell_Misc_5")] 
		public string CellMisc5 { get; set; }
		/// <summary>
		/// This is a shallow copy through MemberwiseClone. The members are a Guid and immutable
		/// strings, so edits to the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// This subclass is empty, so all of its query behaviour comes from CommonQuery, with DTOBasic
	/// fixing the row type it works with.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	
	}
}
