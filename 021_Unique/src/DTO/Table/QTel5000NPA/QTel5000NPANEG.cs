/*
 * Describes one row of the QTel5000NPA table in three layers that must stay in step. SchemaDef
 * holds each column name as a compile-time constant. SchemaName returns the same names at run
 * time, with an optional "QTel5000NPA." prefix. DTOBasic maps each column to a typed property
 * through two parallel attribute sets, one from Unique.Utilities.DTO.Reflection and one from
 * Unique.Lib.NPoco. The attributes read their names from SchemaDef, but SchemaName repeats the
 * same text as separate literals, so renaming a column means editing both classes. None of the
 * types shares state, and no call order is required.
 */
using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.QTel5000NPA
{
	/// <summary>
	/// These are constants rather than properties because C# attribute arguments must be
	/// compile-time constants, and DTOBasic's attributes take these values. Because they are const,
	/// another assembly that uses them gets a copy of the values when it is built. A changed name
	/// reaches that assembly only after it is rebuilt.
	/// </summary>
	public class SchemaDef 
	{
		/// <summary>
		/// Feeds both the TableOrView and the TableName attribute on DTOBasic. The same text is
		/// written again as a literal in SchemaName.TableOrViewName and in every prefix that
		/// SchemaName adds.
		/// </summary>
		public const string TableOrViewName = "QTel5000NPA";
		/// <summary>
		/// Named by the class-level PrimaryKey attribute on DTOBasic and by both Column attributes
		/// on its GUID property.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdTableTypeIdentifier = "Table_Type_Identifier";
		/// <summary>
		/// Maps to a Guid property on DTOBasic, unlike most columns here, which map to strings.
		/// </summary>
		public const string FdQTel5000MainGUID = "QTel5000MainGUID";
		public const string FdClientFileIdentification = "Client_File_Identification";
		public const string FdEndOfTableFlag = "End_Of_Table_Flag";
		/// <summary>
		/// Maps to a string property, so the sequence value is carried as text rather than as a
		/// number.
		/// </summary>
		public const string FdRecordSequenceNumber = "Record_Sequence_Number";
		/// <summary>
		/// Thirty-six entry columns follow, numbered 01 to 36 with a leading zero below ten. For
		/// example, the column for entry 7 is "Table_Entry_07", not "Table_Entry_7".
		/// </summary>
		public const string FdTableEntry01 = "Table_Entry_01";
		public const string FdTableEntry02 = "Table_Entry_02";
		public const string FdTableEntry03 = "Table_Entry_03";
		public const string FdTableEntry04 = "Table_Entry_04";
		public const string FdTableEntry05 = "Table_Entry_05";
		public const string FdTableEntry06 = "Table_Entry_06";
		public const string FdTableEntry07 = "Table_Entry_07";
		public const string FdTableEntry08 = "Table_Entry_08";
		public const string FdTableEntry09 = "Table_Entry_09";
		public const string FdTableEntry10 = "Table_Entry_10";
		public const string FdTableEntry11 = "Table_Entry_11";
		public const string FdTableEntry12 = "Table_Entry_12";
		public const string FdTableEntry13 = "Table_Entry_13";
		public const string FdTableEntry14 = "Table_Entry_14";
		public const string FdTableEntry15 = "Table_Entry_15";
		public const string FdTableEntry16 = "Table_Entry_16";
		public const string FdTableEntry17 = "Table_Entry_17";
		public const string FdTableEntry18 = "Table_Entry_18";
		public const string FdTableEntry19 = "Table_Entry_19";
		public const string FdTableEntry20 = "Table_Entry_20";
		public const string FdTableEntry21 = "Table_Entry_21";
		public const string FdTableEntry22 = "Table_Entry_22";
		public const string FdTableEntry23 = "Table_Entry_23";
		public const string FdTableEntry24 = "Table_Entry_24";
		public const string FdTableEntry25 = "Table_Entry_25";
		public const string FdTableEntry26 = "Table_Entry_26";
		public const string FdTableEntry27 = "Table_Entry_27";
		public const string FdTableEntry28 = "Table_Entry_28";
		public const string FdTableEntry29 = "Table_Entry_29";
		public const string FdTableEntry30 = "Table_Entry_30";
		public const string FdTableEntry31 = "Table_Entry_31";
		public const string FdTableEntry32 = "Table_Entry_32";
		public const string FdTableEntry33 = "Table_Entry_33";
		public const string FdTableEntry34 = "Table_Entry_34";
		public const string FdTableEntry35 = "Table_Entry_35";
		public const string FdTableEntry36 = "Table_Entry_36";
		/// <summary>
		/// Maps to the only DateTime property on DTOBasic.
		/// </summary>
		public const string FdEffectiveDate = "Effective_Date";
	}

	/// <summary>
	/// Holds no fields, so every instance returns the same names and a fresh instance can be made
	/// wherever one is needed. Each method writes its name as its own literal instead of reading
	/// SchemaDef, so the two classes drift apart if only one is edited.
	/// </summary>
	public class SchemaName 
	{
		/// <summary>
		/// Returns the bare table name with no schema, alias or quoting.
		/// </summary>
		public string TableOrViewName()
		{
			return "QTel5000NPA";
		}

		/// <summary>
		/// With the default false, the bare column name is returned. With true, the table name and
		/// a dot go in front: FnGUID() gives "GUID" and FnGUID(true) gives "QTel5000NPA.GUID". No
		/// brackets or quotes are added in either case, so any escaping needed in SQL is left to
		/// the caller.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// FnTableTypeIdentifier(true) gives "QTel5000NPA.Table_Type_Identifier". The prefix is
		/// always the table name itself, so it will not match a table alias used in a query.
		/// </summary>
		public string FnTableTypeIdentifier(bool includeTableName = false)
		{
			string fieldName = "Table_Type_Identifier";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// This column name has no underscores, unlike most here. It is returned exactly as
		/// "QTel5000MainGUID", or as "QTel5000NPA.QTel5000MainGUID" when qualified.
		/// </summary>
		public string FnQTel5000MainGUID(bool includeTableName = false)
		{
			string fieldName = "QTel5000MainGUID";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnClientFileIdentification(bool includeTableName = false)
		{
			string fieldName = "Client_File_Identification";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnEndOfTableFlag(bool includeTableName = false)
		{
			string fieldName = "End_Of_Table_Flag";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// The DTOBasic property for this column is a string, so sorting loaded rows by it in C#
		/// compares text. Under ordinal comparison "10" sorts before "9" unless the values have
		/// equal width.
		/// </summary>
		public string FnRecordSequenceNumber(bool includeTableName = false)
		{
			string fieldName = "Record_Sequence_Number";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// The 36 entry methods below differ only in their literal; for example,
		/// FnTableEntry01(true) returns "QTel5000NPA.Table_Entry_01". No method takes an entry
		/// number, so code that picks an entry at run time has to choose among these methods
		/// itself.
		/// </summary>
		public string FnTableEntry01(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_01";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry02(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_02";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry03(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_03";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry04(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_04";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry05(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_05";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry06(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_06";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry07(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_07";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry08(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_08";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry09(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_09";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry10(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_10";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry11(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_11";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry12(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_12";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry13(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_13";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry14(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_14";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry15(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_15";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry16(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_16";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry17(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_17";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry18(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_18";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry19(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_19";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry20(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_20";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry21(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_21";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry22(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_22";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry23(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_23";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry24(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_24";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry25(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_25";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry26(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_26";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry27(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_27";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry28(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_28";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry29(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_29";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry30(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_30";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry31(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_31";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry32(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_32";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry33(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_33";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry34(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_34";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		public string FnTableEntry35(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_35";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Highest entry number. SchemaDef, SchemaName and DTOBasic each stop at 36, so adding an
		/// entry means adding a constant, a method and a property.
		/// </summary>
		public string FnTableEntry36(bool includeTableName = false)
		{
			string fieldName = "Table_Entry_36";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// FnEffectiveDate(true) returns "QTel5000NPA.Effective_Date".
		/// </summary>
		public string FnEffectiveDate(bool includeTableName = false)
		{
			string fieldName = "Effective_Date";
			if (includeTableName)
			{
				fieldName = "QTel5000NPA." + fieldName;
			}
			return fieldName;
		}
	}

	/// <summary>
	/// Both mapping layers receive the same table name and key column from SchemaDef. In NPoco,
	/// ExplicitColumns limits mapping to properties that carry a Column attribute. That is why
	/// every property below carries the NPoco Column attribute alongside the Reflection one.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// The key is declared twice: by the argument-less Reflection PrimaryKey attribute here and
		/// by the NPoco PrimaryKey attribute on the class. As a Guid value type, it cannot be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		/// <summary>
		/// String properties stay null until set, so a new instance carries null for every text
		/// column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableTypeIdentifier)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableTypeIdentifier)]
		public string TableTypeIdentifier { get; set; }

		/// <summary>
		/// A non-nullable Guid, so this property cannot hold null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdQTel5000MainGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdQTel5000MainGUID)]
		public Guid QTel5000MainGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClientFileIdentification)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdClientFileIdentification)]
		public string ClientFileIdentification { get; set; }

		/// <summary>
		/// Held as a string, so the flag is whatever text the column stores; no conversion to bool
		/// happens here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEndOfTableFlag)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndOfTableFlag)]
		public string EndOfTableFlag { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecordSequenceNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRecordSequenceNumber)]
		public string RecordSequenceNumber { get; set; }

		/// <summary>
		/// Each entry column is mapped as a plain string; this class enforces no length or format
		/// on any of them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry01)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry01)]
		public string TableEntry01 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry02)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry02)]
		public string TableEntry02 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry03)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry03)]
		public string TableEntry03 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry04)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry04)]
		public string TableEntry04 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry05)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry05)]
		public string TableEntry05 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry06)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry06)]
		public string TableEntry06 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry07)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry07)]
		public string TableEntry07 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry08)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry08)]
		public string TableEntry08 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry09)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry09)]
		public string TableEntry09 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry10)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry10)]
		public string TableEntry10 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry11)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry11)]
		public string TableEntry11 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry12)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry12)]
		public string TableEntry12 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry13)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry13)]
		public string TableEntry13 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry14)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry14)]
		public string TableEntry14 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry15)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry15)]
		public string TableEntry15 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry16)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry16)]
		public string TableEntry16 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry17)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry17)]
		public string TableEntry17 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry18)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry18)]
		public string TableEntry18 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry19)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry19)]
		public string TableEntry19 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry20)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry20)]
		public string TableEntry20 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry21)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry21)]
		public string TableEntry21 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry22)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry22)]
		public string TableEntry22 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry23)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry23)]
		public string TableEntry23 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry24)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry24)]
		public string TableEntry24 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry25)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry25)]
		public string TableEntry25 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry26)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry26)]
		public string TableEntry26 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry27)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry27)]
		public string TableEntry27 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry28)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry28)]
		public string TableEntry28 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry29)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry29)]
		public string TableEntry29 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry30)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry30)]
		public string TableEntry30 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry31)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry31)]
		public string TableEntry31 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry32)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry32)]
		public string TableEntry32 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry33)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry33)]
		public string TableEntry33 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry34)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry34)]
		public string TableEntry34 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry35)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry35)]
		public string TableEntry35 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableEntry36)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTableEntry36)]
		public string TableEntry36 { get; set; }

		/// <summary>
		/// A non-nullable DateTime, so an instance never assigned a date holds DateTime.MinValue
		/// rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEffectiveDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEffectiveDate)]
		public DateTime EffectiveDate { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy, which is enough here because every property is a
		/// Guid, a DateTime or a string. The first two are copied by value and strings are
		/// immutable, so changing a property on the copy never changes the original. Each call
		/// returns a new object.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
