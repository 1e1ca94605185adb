/*
 * Maps rows of the BilledAssignment table to DTOBasic objects, compares two such objects field by
 * field, and exposes a query helper for them. Each property carries two parallel attribute sets,
 * one read by the Unique.Utilities reflection code and one by NPoco, and both must name the same
 * column. Copy and Compare.IsMatch work only on in-memory objects and do not touch the database.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.BilledAssignment
{
	#region Schema
	/*
	 	Schema for BilledAssignment
		
			  [GUID]
			, [ParentGUID]
			, [Item_Number_or_Name]
			, [Item_Type]
			, [BuildingGUID]
			, [SiteGUID]
			, [CustomerCodeGUID]
			, [Install_Date]
			, [Delete_Date]
			, [Last_Billed_Date]
	*/
	#endregion
	#region Class Definition
	
	[Serializable]
	[TableOrView("BilledAssignment")]
	[TableName("BilledAssignment")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Properties
		
		/// <summary>
		/// GUID is the primary key for both attribute sets. Because ExplicitColumns is set on the
		/// class, NPoco maps only the properties that carry a Column attribute.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ParentGUID")]
		[Unique.Lib.NPoco.Column("ParentGUID")]
		public Guid? ParentGUID {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Number_or_Name")]
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public String ItemNumberorName {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Type")]
		[Unique.Lib.NPoco.Column("Item_Type")]
		public Byte? ItemType {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid? BuildingGUID {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID {get; set;}
		
		/// <summary>
		/// InstallDate is the only non-nullable date here, so a new DTOBasic holds
		/// DateTime.MinValue until it is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
		[Unique.Lib.NPoco.Column("Install_Date")]
		public DateTime InstallDate {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Delete_Date")]
		[Unique.Lib.NPoco.Column("Delete_Date")]
		public DateTime? DeleteDate {get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Billed_Date")]
		[Unique.Lib.NPoco.Column("Last_Billed_Date")]
		public DateTime? LastBilledDate {get; set;}
		#endregion
		#region ShallowCopy
		//http://msdn.microsoft.com/en-us/library/system.object.memberwiseclone.aspx
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every property. All of them are value types or strings, so
			// setting a property on the copy leaves the original unchanged.
			return (DTOBasic) this.MemberwiseClone();
		}
		#endregion
	}

	#endregion
	#region Compare
	public class Compare
	{
		/// <summary>
		/// Returns false at the first field that differs. Nullable fields match when both are null,
		/// and null against any value is a mismatch. A null argument throws NullReferenceException
		/// on the first comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID					!= second.GUID) return false;
			if (first.ParentGUID				!= second.ParentGUID) return false;
			// String inequality compares content ordinally and case-sensitively, so "A1" and "a1"
			// differ, and null differs from "".
			if (first.ItemNumberorName				!= second.ItemNumberorName) return false;
			// Casting Byte? to int? keeps null as null, so null against 0 still counts as a
			// difference.
			if ((int?)first.ItemType				!= (int?)second.ItemType) return false;
			if (first.BuildingGUID				!= second.BuildingGUID) return false;
			if (first.SiteGUID				!= second.SiteGUID) return false;
			if (first.CustomerCodeGUID				!= second.CustomerCodeGUID) return false;
			// DateTime equality compares ticks only, so two values with equal ticks but different
			// Kind match.
			if (first.InstallDate				!= second.InstallDate) return false;
			if (first.DeleteDate				!= second.DeleteDate) return false;
			if (first.LastBilledDate				!= second.LastBilledDate) return false;
			return true;
		}
	}
	#endregion
	#region Query
	public class Query : CommonTableQuery<DTOBasic>
	{
		#region Use Instance Helper
		/// <summary>
		/// Builds a new helper on every call; nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
		#endregion
	}
	#endregion
}
