/*
 * Describes the MatchSource table: SchemaDef and SchemaName give its table and column names, the
 * latter optionally prefixed with the table name, DTOBasic holds one row, Compare.IsMatch checks
 * two rows column by column, and Query pairs DTOBasic with SchemaName in a generic helper. Every
 * DTOBasic property carries both a Reflection and an NPoco Column attribute, and their text must
 * match the constants and Fn literals, so a column rename changes four places. The classes hold no
 * shared state and need no call order.
 */
namespace Unique.DTO.Table.MatchSource
{
	/// <summary>
	/// These constants mirror the Fn methods in SchemaName below, without the table-name option.
	/// </summary>
	public class SchemaDef
	{
		// TableOrView Name
		public const string TableOrViewName = "MatchSource";

		// Field Names
		public const string FdGUID = "GUID";
		public const string FdMatchSourceName = "Match_Source_Name";
		public const string FdMatchSourceDisabled = "Match_Source_Disabled";
		public const string FdMatchSourceDataFormat = "Match_Source_Data_Format";
		public const string FdExistingRecordAction = "Existing_Record_Action";
		public const string FdDestinationTable = "Destination_Table";
		public const string FdMatchDelimiter = "Match_Delimiter";
		public const string FdDelimiterTranslationType = "Delimiter_Translation_Type";
		public const string FdMatchSourceDescription = "Match_Source_Description";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "MatchSource";
		}

		/// <summary>
		/// Returns "GUID", or "MatchSource.GUID" when includeTableName is true; each Fn method here
		/// follows this pattern with its own column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string objectName = "GUID";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnMatchSourceName(bool includeTableName = false)
		{
			string objectName = "Match_Source_Name";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnMatchSourceDisabled(bool includeTableName = false)
		{
			string objectName = "Match_Source_Disabled";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnMatchSourceDataFormat(bool includeTableName = false)
		{
			string objectName = "Match_Source_Data_Format";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnExistingRecordAction(bool includeTableName = false)
		{
			string objectName = "Existing_Record_Action";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnDestinationTable(bool includeTableName = false)
		{
			string objectName = "Destination_Table";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnMatchDelimiter(bool includeTableName = false)
		{
			string objectName = "Match_Delimiter";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnDelimiterTranslationType(bool includeTableName = false)
		{
			string objectName = "Delimiter_Translation_Type";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}

		public string FnMatchSourceDescription(bool includeTableName = false)
		{
			string objectName = "Match_Source_Description";
			if (includeTableName)
			{
				objectName = "MatchSource." + objectName;
			}
			return objectName;
		}
	}

    /// <summary>
    /// Serializable lets runtime serializers copy the auto-property backing fields; with
    /// ExplicitColumns, as in NPoco, only properties carrying a Column attribute are mapped, so a
    /// property added without one is ignored by the mapper.
    /// </summary>
    [global::System.Serializable]
    [global::Unique.Utilities.DTO.Reflection.TableOrView("MatchSource")]
	[Unique.Lib.NPoco.TableName("MatchSource")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Shallow copy; safe to change independently because every property is a value type or an
		/// immutable string.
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

		[global::Unique.Utilities.DTO.Reflection.Column("Match_Source_Name")]
		[Unique.Lib.NPoco.Column("Match_Source_Name")]
		public string MatchSourceName
		{
			get;
			set;
		}

		/// <summary>
		/// A plain bool, so a new DTOBasic starts with false.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Match_Source_Disabled")]
		[Unique.Lib.NPoco.Column("Match_Source_Disabled")]
		public bool MatchSourceDisabled
		{
			get;
			set;
		}

		/// <summary>
		/// MatchSourceDataFormat, ExistingRecordAction and DelimiterTranslationType are bytes, 0 to
		/// 255, with no named values in this file.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Match_Source_Data_Format")]
		[Unique.Lib.NPoco.Column("Match_Source_Data_Format")]
		public byte MatchSourceDataFormat
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Existing_Record_Action")]
		[Unique.Lib.NPoco.Column("Existing_Record_Action")]
		public byte ExistingRecordAction
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Destination_Table")]
		[Unique.Lib.NPoco.Column("Destination_Table")]
		public string DestinationTable
		{
			get;
			set;
		}

		/// <summary>
		/// MatchDelimiter is a string, not a char, so it can be null, empty or longer than one
		/// character; IsMatch compares it by ordinal value.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Match_Delimiter")]
		[Unique.Lib.NPoco.Column("Match_Delimiter")]
		public string MatchDelimiter
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Delimiter_Translation_Type")]
		[Unique.Lib.NPoco.Column("Delimiter_Translation_Type")]
		public byte DelimiterTranslationType
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Match_Source_Description")]
		[Unique.Lib.NPoco.Column("Match_Source_Description")]
		public string MatchSourceDescription
		{
			get;
			set;
		}
	}

	public class Compare
	{
		/// <summary>
		/// Compares every column in declaration order and returns false at the first difference.
		/// Strings use ordinal equality, with two nulls counting as equal. Both arguments must be
		/// non-null, or the first property read throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;

			if (first.MatchSourceName != second.MatchSourceName)
				return false;

			if (first.MatchSourceDisabled != second.MatchSourceDisabled)
				return false;

			if (first.MatchSourceDataFormat != second.MatchSourceDataFormat)
				return false;

			if (first.ExistingRecordAction != second.ExistingRecordAction)
				return false;

			if (first.DestinationTable != second.DestinationTable)
				return false;

			if (first.MatchDelimiter != second.MatchDelimiter)
				return false;

			if (first.DelimiterTranslationType != second.DelimiterTranslationType)
				return false;

			if (first.MatchSourceDescription != second.MatchSourceDescription)
				return false;

			return true;
		}
	}

	/// <summary>
	/// GetHelper returns a new InstanceTableQuery each call, typed with this namespace's DTOBasic
	/// and SchemaName.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
