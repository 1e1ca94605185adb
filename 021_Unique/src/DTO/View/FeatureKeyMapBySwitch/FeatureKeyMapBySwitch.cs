using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.FeatureKeyMapBySwitch
{
	/// <summary>
	/// These are const, so callers compile the values in. Changing a string here needs those
	/// callers rebuilt, and it also needs the matching SchemaName method and DTOBasic attributes
	/// changed.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "FeatureKeyMapBySwitch";	// Table or view name
		public const string FdGUID = "GUID";// GUID         uniqueidentifier
		public const string FdFeatureKeyMap = "Feature_Key_Map";// Feature_Key_Map nvarchar
		public const string FdSwitchType = "Switch_Type";// Switch_Type  tinyint
		public const string FdRelatedSwitchGUID = "RelatedSwitchGUID";// RelatedSwitchGUID uniqueidentifier
	}


	//Insure that public class is the correct TableNAme Field, pay particular attenti	on to uppercase
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FeatureKeyMapBySwitch";
		}

		/// <summary>
		/// With includeTableName set, "GUID" becomes "FeatureKeyMapBySwitch.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "GUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapBySwitch." + fName;
			}
			return fName;
		}

		public string FnFeatureKeyMap(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Feature_Key_Map";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapBySwitch." + fName;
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
				fName = "FeatureKeyMapBySwitch." + fName;
			}
			return fName;
		}

		public string FnRelatedSwitchGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "RelatedSwitchGUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "FeatureKeyMapBySwitch." + fName;
			}
			return fName;
		}

	}

	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("FeatureKeyMapBySwitch")]
	[Unique.Lib.NPoco.TableName("FeatureKeyMapBySwitch")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("Feature_Key_Map"), Unique.Utilities.DTO.Reflection.Column("Feature_Key_Map")]
		public string FeatureKeyMap { get; set; }
		/// <summary>
		/// Switch_Type is nullable byte in this view, unlike the non-nullable byte in
		/// FeatureKeyMapFeaturesDetailed. Code moving values between the two has to handle null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Switch_Type"), Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
		public byte? SwitchType { get; set; }
		[Unique.Lib.NPoco.Column("RelatedSwitchGUID"), Unique.Utilities.DTO.Reflection.Column("RelatedSwitchGUID")]
		public Guid? RelatedSwitchGUID { get; set; }

		/// <summary>
		/// All members are immutable or value types, so this shallow copy is independent of the
		/// original.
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
