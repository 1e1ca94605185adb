using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.FeatureKeyMapFeaturesDetailed
{
	//Insure that public class is the correct TableNAme Field, pay particular attenti	on to uppercase
	public class SchemaName
	{
		/// <summary>
		/// Must return the same string as the TableOrView and TableName attributes on DTOBasic
		/// below. A rename has to touch all three, or built SQL and mapped rows will point at
		/// different objects.
		/// </summary>
		public string TableOrViewName()
		{
			return "FeatureKeyMapFeaturesDetailed";
		}

		/// <summary>
		/// Returns the bare column name, or with includeTableName set, the name prefixed by the
		/// view name. For example, "GUID" becomes "FeatureKeyMapFeaturesDetailed.GUID". The prefix
		/// is the view name itself, so the qualified form only resolves where the view is not
		/// aliased.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "GUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnFkmGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "FkmGUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		/// <summary>
		/// The method name drops the underscore but the returned string keeps it. The string has to
		/// match the view column "Button_Number" exactly, not the C# property name.
		/// </summary>
		public string FnButtonNumber(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Button_Number";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnButtonType(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Button_Type";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnFeatureGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "FeatureGUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnActivator(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Activator";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnIndicator(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Indicator";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnGroupNumber(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Group_Number";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnIgnoreOnInstall(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Ignore_On_Install";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnAddonNumber(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Addon_Number";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		/// <summary>
		/// The string must match the Column attributes on DTOBasic.FeaureCodeGUID character for
		/// character. Changing the spelling in only one place breaks the mapping.
		/// </summary>
		public string FnFeaureCodeGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "FeaureCodeGUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnFeatureName(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Feature_Name";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnManufacturerFeatureName(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Manufacturer_Feature_Name";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnSwitchType(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Switch_Type";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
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
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnAddFeatureCode(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Add_Feature_Code";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}


		public string FnDeleteFeatureCode(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Delete_Feature_Code";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapFeaturesDetailed." + fName;
			}
			return fName;
		}

	}


	/// <summary>
	/// ExplicitColumns makes NPoco map only properties carrying its Column attribute. A new
	/// property without one is never read or written. Each property also carries the reflection
	/// Column attribute, and the two names must stay identical.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("FeatureKeyMapFeaturesDetailed")]
	[Unique.Lib.NPoco.TableName("FeatureKeyMapFeaturesDetailed")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("FkmGUID")]
		[Unique.Lib.NPoco.Column("FkmGUID")]
		public Guid FkmGUID { get; set; }


		/// <summary>
		/// Int16 holds -32768 to 32767, so a wider Button_Number column would not fit this
		/// property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public Int16 ButtonNumber { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Button_Type")]
		[Unique.Lib.NPoco.Column("Button_Type")]
		public Byte ButtonType { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("FeatureGUID")]
		[Unique.Lib.NPoco.Column("FeatureGUID")]
		public Guid FeatureGUID { get; set; }


		/// <summary>
		/// Activator, Indicator, GroupNumber and AddonNumber are nullable so a NULL from the view
		/// has somewhere to land. The other value-typed properties here have no null state.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Activator")]
		[Unique.Lib.NPoco.Column("Activator")]
		public bool? Activator { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Indicator")]
		[Unique.Lib.NPoco.Column("Indicator")]
		public bool? Indicator { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Group_Number")]
		[Unique.Lib.NPoco.Column("Group_Number")]
		public byte? GroupNumber { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Ignore_On_Install")]
		[Unique.Lib.NPoco.Column("Ignore_On_Install")]
		public bool IgnoreOnInstall { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Addon_Number")]
		[Unique.Lib.NPoco.Column("Addon_Number")]
		public byte? AddonNumber { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("FeaureCodeGUID")]
		[Unique.Lib.NPoco.Column("FeaureCodeGUID")]
		public Guid FeaureCodeGUID { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Feature_Name")]
		[Unique.Lib.NPoco.Column("Feature_Name")]
		public string FeatureName { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Manufacturer_Feature_Name")]
		[Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
		public string ManufacturerFeatureName { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
		[Unique.Lib.NPoco.Column("Switch_Type")]
		public byte SwitchType { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Category")]
		[Unique.Lib.NPoco.Column("Category")]
		public byte Category { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Add_Feature_Code")]
		[Unique.Lib.NPoco.Column("Add_Feature_Code")]
		public string AddFeatureCode { get; set; }


		[Unique.Utilities.DTO.Reflection.Column("Delete_Feature_Code")]
		[Unique.Lib.NPoco.Column("Delete_Feature_Code")]
		public string DeleteFeatureCode { get; set; }


		/// <summary>
		/// MemberwiseClone is a shallow copy. Every property here is a value type, a nullable value
		/// type or an immutable string, so changing the copy never reaches the original. A mutable
		/// reference-typed property added later would be shared between the two.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}

	/// <summary>
	/// Empty on purpose. It only binds the CommonQuery base to this DTOBasic, and all query
	/// behaviour comes from that base.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
