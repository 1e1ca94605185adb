using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.FeatPkgFeatures
{
	/// <summary>
	/// Consts are compiled into callers, so any change needs both a rebuild of those callers and
	/// matching edits in SchemaName and DTOBasic.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "FeatPkgFeatures";	// Table or view name
		public const string FdGUID = "GUID";// GUID         uniqueidentifier
		/// <summary>
		/// "FeaturePkgGuid" and "FeatureCodeGuid" end in "Guid", not "GUID". The strings must keep
		/// that case to match the attributes below.
		/// </summary>
		public const string FdFeaturePkgGuid = "FeaturePkgGuid";// FeaturePkgGuid uniqueidentifier
		public const string FdFeatureCodeGuid = "FeatureCodeGuid";// FeatureCodeGuid uniqueidentifier
		public const string FdCategory = "Category";// Category     tinyint
		/// <summary>
		/// The column here is "SwitchType" with no underscore, unlike "Switch_Type" in the feature
		/// key map views. Copying a name string between those files will not match.
		/// </summary>
		public const string FdSwitchType = "SwitchType";// SwitchType    tinyint
	}


	//Insure that public class is the correct TableNAme Field, pay particular attenti	on to uppercase
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FeatPkgFeatures";
		}

		/// <summary>
		/// With includeTableName set, "Category" becomes "FeatPkgFeatures.Category".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "GUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatPkgFeatures." + fName;
			}
			return fName;
		}

		public string FnFeaturePkgGuid(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "FeaturePkgGuid";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatPkgFeatures." + fName;
			}
			return fName;
		}

		public string FnFeatureCodeGuid(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "FeatureCodeGuid";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatPkgFeatures." + fName;
			}
			return fName;
		}

		public string FnCategory(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Category";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatPkgFeatures." + fName;
			}
			return fName;
		}

		public string FnSwitchType(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "SwitchType";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatPkgFeatures." + fName;
			}
			return fName;
		}

	}

	/// <summary>
	/// Every column here is non-nullable. A NULL in any of them has no value to map to.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("FeatPkgFeatures")]
	[Unique.Lib.NPoco.TableName("FeatPkgFeatures")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("FeaturePkgGuid"), Unique.Utilities.DTO.Reflection.Column("FeaturePkgGuid")]
		public Guid FeaturePkgGuid { get; set; }
		[Unique.Lib.NPoco.Column("FeatureCodeGuid"), Unique.Utilities.DTO.Reflection.Column("FeatureCodeGuid")]
		public Guid FeatureCodeGuid { get; set; }
		[Unique.Lib.NPoco.Column("Category"), Unique.Utilities.DTO.Reflection.Column("Category")]
		public byte Category { get; set; }
		[Unique.Lib.NPoco.Column("SwitchType"), Unique.Utilities.DTO.Reflection.Column("SwitchType")]
		public byte SwitchType { get; set; }

		/// <summary>
		/// All members are value types, so this shallow copy shares nothing with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
