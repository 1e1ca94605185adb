using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.MatchPattern
{
	/// <summary>
	/// Column-name constants for MatchPattern. Each value must stay equal to the Column attribute
	/// on the matching DTOBasic property.
	/// </summary>
	public class SchemaDef
	{

		public const string TableOrViewName = "MatchPattern"; //. It's the table or view name to which the DTO is associated
		public const string FdGUID = "GUID"; //. Represents a match pattern processing entry for an incoming import file
		public const string FdMatchSourceGUID = "MatchSourceGUID"; //. Foregin key pointing to ImporterTypeSetup table
		public const string FdPatternName = "Pattern_Name"; //. The name of this pattern, should indicate the type of records associated with the pattern
		public const string FdMatchPatternOrder = "Match_Pattern_Order"; //. The order in which the particular pattern will be processed to find matching records in the import file
		public const string FdLinesPerRecord = "Lines_Per_Record"; //. The number of lines that comprise a record
		public const string FdDestinationTable = "Destination_Table"; //. The DTO table name to be used to instantiate for any match hits
		public const string FdExistingRecordAction = "Existing_Record_Action"; //. How to treat process if record already exists in table
		public const string FdProcessedRecordType = "Processed_Record_Type"; //. What type of records are to be processed

	}
	/// <summary>
	/// Method form of the same names. Passing true adds the table prefix, e.g. FnPatternName(true)
	/// returns "MatchPattern.Pattern_Name" and false returns "Pattern_Name".
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() { return "MatchPattern";}
		public string FnGUID(bool includeTableName = false) { var fn = "GUID"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnMatchSourceGUID(bool includeTableName = false) { var fn = "MatchSourceGUID"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnPatternName(bool includeTableName = false) { var fn = "Pattern_Name"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnMatchPatternOrder(bool includeTableName = false) { var fn = "Match_Pattern_Order"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnLinesPerRecord(bool includeTableName = false) { var fn = "Lines_Per_Record"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnDestinationTable(bool includeTableName = false) { var fn = "Destination_Table"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnExistingRecordAction(bool includeTableName = false) { var fn = "Existing_Record_Action"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }
		public string FnProcessedRecordType(bool includeTableName = false) { var fn = "Processed_Record_Type"; if (includeTableName) { fn = "MatchPattern." + fn; } return fn;  }

	}
	
	/// <summary>
	/// NPoco maps only the properties marked Column, because of ExplicitColumns. GUID is the
	/// primary key.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("MatchPattern"), TableName("MatchPattern"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("MatchSourceGUID"), Unique.Lib.NPoco.Column("MatchSourceGUID")]
		public Guid MatchSourceGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Pattern_Name"), Unique.Lib.NPoco.Column("Pattern_Name")]
		public string PatternName { get; set; }
		
		/// <summary>
		/// Not nullable, so an instance never given an order carries 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Match_Pattern_Order"), Unique.Lib.NPoco.Column("Match_Pattern_Order")]
		public int MatchPatternOrder { get; set; }
		
		/// <summary>
		/// Nullable. Null means no line count is stored, and Compare.IsMatch treats null as
		/// different from 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Lines_Per_Record"), Unique.Lib.NPoco.Column("Lines_Per_Record")]
		public short? LinesPerRecord { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Destination_Table"), Unique.Lib.NPoco.Column("Destination_Table")]
		public string DestinationTable { get; set; }
		
		/// <summary>
		/// Stored as a byte, so codes range from 0 to 255, and an unset value is 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Existing_Record_Action"), Unique.Lib.NPoco.Column("Existing_Record_Action")]
		public byte ExistingRecordAction { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Processed_Record_Type"), Unique.Lib.NPoco.Column("Processed_Record_Type")]
		public byte ProcessedRecordType { get; set; }
		
		/// <summary>
		/// Shallow copy. Every property is a value type or an immutable string, so the copy can be
		/// edited without touching this instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
