/*
 * Describes one row of the QTel5000RegularDetailNXX table. SchemaDef gives the column names as
 * constants for DTOBasic's two attribute sets, and SchemaName returns the same names at run time
 * with an optional table prefix. DTOBasic holds one property per column. Compare.IsMatch checks
 * two rows field by field, and Query.GetHelper hands out a query helper typed on DTOBasic and
 * SchemaName.
 */
using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.QTel5000RegularDetailNXX
{
	/// <summary>
	/// Attribute arguments must be constants, so DTOBasic reads its table, key and column names
	/// from here. SchemaName repeats the same text as its own literals, so the two must be edited
	/// together.
	/// </summary>
	public class SchemaDef 
	{
		public const string TableOrViewName = "QTel5000RegularDetailNXX";
		public const string FdGUID = "GUID";
		public const string FdQTel5000MainGUID = "QTel5000MainGUID";
		public const string FdClientFileIdentification = "Client_File_Identification";
		public const string FdEndOfTableFlag = "End_Of_Table_Flag";
		public const string FdAreaCodeNPA = "Area_Code_NPA";
		public const string FdRecordSequenceNumberwithinNPA = "Record_Sequence_Number_within_NPA";
		public const string FdRateTableLineReference = "Rate_Table_Line_Reference";
		public const string FdRateFlag = "Rate_Flag";
		public const string FdSecondaryRateLineReference = "Secondary_Rate_Line_Reference";
		public const string FdEffectiveDate = "Effective_Date";
	}

	/// <summary>
	/// Stateless; it is passed as a type argument to InstanceTableQuery in Query.GetHelper.
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName()
		{
			return "QTel5000RegularDetailNXX";
		}

		/// <summary>
		/// FnGUID() returns "GUID" and FnGUID(true) returns "QTel5000RegularDetailNXX.GUID"; no
		/// quoting is added.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnQTel5000MainGUID(bool includeTableName = false)
		{
			string fieldName = "QTel5000MainGUID";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnClientFileIdentification(bool includeTableName = false)
		{
			string fieldName = "Client_File_Identification";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnEndOfTableFlag(bool includeTableName = false)
		{
			string fieldName = "End_Of_Table_Flag";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnAreaCodeNPA(bool includeTableName = false)
		{
			string fieldName = "Area_Code_NPA";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnRecordSequenceNumberwithinNPA(bool includeTableName = false)
		{
			string fieldName = "Record_Sequence_Number_within_NPA";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnRateTableLineReference(bool includeTableName = false)
		{
			string fieldName = "Rate_Table_Line_Reference";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnRateFlag(bool includeTableName = false)
		{
			string fieldName = "Rate_Flag";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnSecondaryRateLineReference(bool includeTableName = false)
		{
			string fieldName = "Secondary_Rate_Line_Reference";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}

		public string FnEffectiveDate(bool includeTableName = false)
		{
			string fieldName = "Effective_Date";
			if (includeTableName)
			{
				fieldName = "QTel5000RegularDetailNXX." + fieldName;
			}
			return fieldName;
		}
	}

	/// <summary>
	/// Both mappers get the table name and the GUID key from SchemaDef. Every property carries both
	/// a Reflection and an NPoco Column attribute naming the same column.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdQTel5000MainGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdQTel5000MainGUID)]
		public Guid QTel5000MainGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClientFileIdentification)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdClientFileIdentification)]
		public string ClientFileIdentification { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEndOfTableFlag)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndOfTableFlag)]
		public string EndOfTableFlag { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAreaCodeNPA)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAreaCodeNPA)]
		public string AreaCodeNPA { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecordSequenceNumberwithinNPA)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRecordSequenceNumberwithinNPA)]
		public string RecordSequenceNumberwithinNPA { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRateTableLineReference)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRateTableLineReference)]
		public string RateTableLineReference { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRateFlag)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRateFlag)]
		public string RateFlag { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondaryRateLineReference)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondaryRateLineReference)]
		public string SecondaryRateLineReference { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEffectiveDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEffectiveDate)]
		public DateTime EffectiveDate { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone. Every property is a Guid, a DateTime or an immutable
		/// string, so the copy and the original share nothing that either can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns true only when all ten properties, the GUID key included, are equal, stopping at
		/// the first difference. Two rows with identical data but different GUIDs do not match.
		/// Strings are compared with ==, which is ordinal and case-sensitive and treats null as
		/// equal only to null, so null and "" differ. A null argument throws NullReferenceException
		/// on the first property access.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.QTel5000MainGUID != second.QTel5000MainGUID)
			{
				return false;
			}
			if (first.ClientFileIdentification != second.ClientFileIdentification)
			{
				return false;
			}
			if (first.EndOfTableFlag != second.EndOfTableFlag)
			{
				return false;
			}
			if (first.AreaCodeNPA != second.AreaCodeNPA)
			{
				return false;
			}
			if (first.RecordSequenceNumberwithinNPA != second.RecordSequenceNumberwithinNPA)
			{
				return false;
			}
			if (first.RateTableLineReference != second.RateTableLineReference)
			{
				return false;
			}
			if (first.RateFlag != second.RateFlag)
			{
				return false;
			}
			if (first.SecondaryRateLineReference != second.SecondaryRateLineReference)
			{
				return false;
			}
			// DateTime inequality compares ticks only and ignores Kind. A local and a UTC value
			// with the same ticks therefore count as equal.
			if (first.EffectiveDate != second.EffectiveDate)
			{
				return false;
			}
			return true;
		}
	}

	/// <summary>
	/// Inherits CommonTableQuery typed on DTOBasic. GetHelper builds a new InstanceTableQuery on
	/// every call rather than reusing one.
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
