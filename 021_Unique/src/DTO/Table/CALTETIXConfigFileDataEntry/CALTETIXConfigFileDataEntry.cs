/*
 * Maps one table whose rows carry a CALTETIXConfigFileGUID and an integer Position, along with
 * element, attribute, value, data-source and comparison columns. SchemaName supplies the database
 * column names, DTOBasic holds one row with each property bound to its column through both the
 * Reflection and the NPoco attributes, Compare.IsMatch checks two rows column by column, and Query
 * pairs DTOBasic with SchemaName in a generic helper. The classes share no state, so there is no
 * required call order; the column text must stay identical across the Fn methods and the two
 * attribute lists.
 */
namespace Unique.DTO.Table.CALTETIXConfigFileDataEntry
{
	/// <summary>
	/// Returns the database names of the CALTETIXConfigFileDataEntry table and its columns, for use in
	/// SQL text. These names are not the property names on DTOBasic. For example, the KeyType
	/// property maps to the Key_Type column.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name, which is also the prefix the Fn methods add when
		/// includeTableName is true.
		/// </summary>
		public string TableOrViewName()
		{
			return "CALTETIXConfigFileDataEntry";
		}

		/// <summary>
		/// With includeTableName true, the column is prefixed with the table name. FnGUID(true)
		/// returns "CALTETIXConfigFileDataEntry.GUID", which is needed when a joined table also has a
		/// GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string objectName = "GUID";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		/// <summary>
		/// This column keeps the property's spelling with no underscores, unlike Value_Text or
		/// Position's neighbours, so each Fn literal has to be matched against the Column
		/// attributes rather than built from the property name.
		/// </summary>
		public string FnCALTETIXConfigFileGUID(bool includeTableName = false)
		{
			string objectName = "CALTETIXConfigFileGUID";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnPosition(bool includeTableName = false)
		{
			string objectName = "Position";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnKeyType(bool includeTableName = false)
		{
			string objectName = "Key_Type";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnElement(bool includeTableName = false)
		{
			string objectName = "Element";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnAttribute(bool includeTableName = false)
		{
			string objectName = "Attribute";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnValueText(bool includeTableName = false)
		{
			string objectName = "Value_Text";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnComparisonNoMatchValueText(bool includeTableName = false)
		{
			string objectName = "Comparison_No_Match_Value_Text";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnValueDataSource(bool includeTableName = false)
		{
			string objectName = "Value_Data_Source";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnKeyDataSource(bool includeTableName = false)
		{
			string objectName = "Key_Data_Source";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnComparisonIncludeOption(bool includeTableName = false)
		{
			string objectName = "Comparison_Include_Option";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnComparisonDataSource(bool includeTableName = false)
		{
			string objectName = "Comparison_Data_Source";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnComparisonValue(bool includeTableName = false)
		{
			string objectName = "Comparison_Value";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		public string FnComparisonSearchType(bool includeTableName = false)
		{
			string objectName = "Comparison_Search_Type";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		/// <summary>
		/// The lowercase "with" in Group_with_Next_Entry is part of the column name; the literal
		/// must match the Column attributes character for character.
		/// </summary>
		public string FnGroupwithNextEntry(bool includeTableName = false)
		{
			string objectName = "Group_with_Next_Entry";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}

		/// <summary>
		/// The column name keeps the mixed case of Sync_from_File_to_cairs_system as written, while
		/// the property name drops the underscores.
		/// </summary>
		public string FnSyncfromFiletocairssystem(bool includeTableName = false)
		{
			string objectName = "Sync_from_File_to_cairs_system";
			if (includeTableName)
			{
				objectName = "CALTETIXConfigFileDataEntry." + objectName;
			}
			return objectName;
		}
	}

    /// <summary>
    /// Serializable lets runtime serializers copy the auto-property backing fields;
    /// ExplicitColumns, as in NPoco, maps only properties that carry a Column attribute, so a new
    /// property without one is neither read nor written.
    /// </summary>
    [global::System.Serializable]
    [global::Unique.Utilities.DTO.Reflection.TableOrView("CALTETIXConfigFileDataEntry")]
	[Unique.Lib.NPoco.TableName("CALTETIXConfigFileDataEntry")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Shallow copy via MemberwiseClone; every property is a value type, nullable value type or
		/// string, so changing the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		[global::Unique.Utilities.DTO.Reflection.PrimaryKey]
		[global::Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public global::System.Guid GUID
		{
			get;
			set;
		}

		/// <summary>
		/// Unlike CALTETIXUserAgentOrSetTypeGUID on the CALTETIXConfigFile table, this Guid is not
		/// nullable, so every DTOBasic holds some value here and IsMatch compares it as a plain
		/// Guid.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("CALTETIXConfigFileGUID")]
		[Unique.Lib.NPoco.Column("CALTETIXConfigFileGUID")]
		public global::System.Guid CALTETIXConfigFileGUID
		{
			get;
			set;
		}

		/// <summary>
		/// Position is a plain int; a new DTOBasic starts at 0, and IsMatch compares it by value.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Position")]
		[Unique.Lib.NPoco.Column("Position")]
		public int Position
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Key_Type")]
		[Unique.Lib.NPoco.Column("Key_Type")]
		public byte KeyType
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Element")]
		[Unique.Lib.NPoco.Column("Element")]
		public string Element
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Attribute")]
		[Unique.Lib.NPoco.Column("Attribute")]
		public string Attribute
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Value_Text")]
		[Unique.Lib.NPoco.Column("Value_Text")]
		public string ValueText
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Comparison_No_Match_Value_Text")]
		[Unique.Lib.NPoco.Column("Comparison_No_Match_Value_Text")]
		public string ComparisonNoMatchValueText
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Value_Data_Source")]
		[Unique.Lib.NPoco.Column("Value_Data_Source")]
		public string ValueDataSource
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Key_Data_Source")]
		[Unique.Lib.NPoco.Column("Key_Data_Source")]
		public string KeyDataSource
		{
			get;
			set;
		}

		/// <summary>
		/// byte? so the column can be null; ComparisonSearchType below uses the same type, and
		/// IsMatch casts both to int? before comparing.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Comparison_Include_Option")]
		[Unique.Lib.NPoco.Column("Comparison_Include_Option")]
		public byte? ComparisonIncludeOption
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Comparison_Data_Source")]
		[Unique.Lib.NPoco.Column("Comparison_Data_Source")]
		public string ComparisonDataSource
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Comparison_Value")]
		[Unique.Lib.NPoco.Column("Comparison_Value")]
		public string ComparisonValue
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Comparison_Search_Type")]
		[Unique.Lib.NPoco.Column("Comparison_Search_Type")]
		public byte? ComparisonSearchType
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Group_with_Next_Entry")]
		[Unique.Lib.NPoco.Column("Group_with_Next_Entry")]
		public bool GroupwithNextEntry
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Sync_from_File_to_cairs_system")]
		[Unique.Lib.NPoco.Column("Sync_from_File_to_cairs_system")]
		public bool SyncfromFiletocairssystem
		{
			get;
			set;
		}
	}

	public class Compare
	{
		/// <summary>
		/// Checks the columns in declaration order and stops at the first difference. Strings
		/// compare by ordinal value with null equal only to null, and both arguments must be
		/// non-null or the first property read throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;

			if (first.CALTETIXConfigFileGUID != second.CALTETIXConfigFileGUID)
				return false;

			if (first.Position != second.Position)
				return false;

			if (first.KeyType != second.KeyType)
				return false;

			if (first.Element != second.Element)
				return false;

			if (first.Attribute != second.Attribute)
				return false;

			if (first.ValueText != second.ValueText)
				return false;

			if (first.ComparisonNoMatchValueText != second.ComparisonNoMatchValueText)
				return false;

			if (first.ValueDataSource != second.ValueDataSource)
				return false;

			if (first.KeyDataSource != second.KeyDataSource)
				return false;

			// The int? casts keep lifted-null semantics: 3 against 3 matches, null against null
			// matches, and null against 3 does not, the same outcome as comparing the byte? values
			// directly.
			if ((int?)first.ComparisonIncludeOption != (int?)second.ComparisonIncludeOption)
				return false;

			if (first.ComparisonDataSource != second.ComparisonDataSource)
				return false;

			if (first.ComparisonValue != second.ComparisonValue)
				return false;

			if ((int?)first.ComparisonSearchType != (int?)second.ComparisonSearchType)
				return false;

			if (first.GroupwithNextEntry != second.GroupwithNextEntry)
				return false;

			if (first.SyncfromFiletocairssystem != second.SyncfromFiletocairssystem)
				return false;

			return true;
		}
	}

	/// <summary>
	/// GetHelper returns a fresh InstanceTableQuery on each call, typed with this namespace's
	/// DTOBasic and SchemaName rather than those of another table that uses the same class names.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
