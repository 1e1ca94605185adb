using System;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.MatchDisjointedRecord
{
	/// <summary>
	/// Column-name constants for MatchDisjointedRecord. Each value must stay equal to the Column
	/// attribute on the matching DTOBasic property.
	/// </summary>
	public class SchemaDef
	{

		public const string TableOrViewName = "MatchDisjointedRecord"; //. It's the table or view name to which the DTO is associated
		public const string FdGUID = "GUID"; //. Instance of DTOMatchDisjointedRecord.
		public const string FdMatchSourceGUID = "MatchSourceGUID"; //. Links this record to specific match source
		public const string FdParentMatchPatternGUID = "ParentMatchPatternGUID"; //. Identifies the table that the parent will be reconstituted to.
		public const string FdParentTableName = "Parent_Table_Name"; //. Identifies the table that the parent will be reconstituted to.
		public const string FdParentFieldName = "Parent_Field_Name"; //. Identifies the key field to match disjointed records upon. This will be assembled from specific locations within a target record.
		public const string FdChildMatchPatternGUID = "ChildMatchPatternGUID"; //. Identifies the table that the child will be reconstituted to.
		public const string FdChildTableName = "Child_Table_Name"; //. Identifies the table where the child will be reconstituted to.
		public const string FdChildFieldName = "Child_Field_Name"; //. Identifies the field name of the child record to assist with correct match up offset locations.
		public const string FdFieldLinkType = "Field_Link_Type"; //. 1 indicates each fields at separate start positions and link via primary key. 2. Indicates fields at same start position - link via parent lines with child lines underneath.
		public const string FdParentStartPosition = "Parent_Start_Position"; //. Where in the targeted lookup record should the parent field be found in (assuming targeted lookup work). Used when fields of interest are at same start position.
		public const string FdChildStartPosition = "Child_Start_Position"; //. Where in the targeted lookup record should the child field be found in (assuming targeted lookup work depending upon what first parent child pattern match was used to look into this record). Used when fields of interest are at same start position.
		public const string FdDataLength = "Data_Length"; //. How long the field value to match upon should be given the lines examined in this particular record.
		public const string FdMatchSortOrder = "Match_Sort_Order"; //. Used to control the order in which match up searches are made for a single import file.

	}
	/// <summary>
	/// Method form of the names. Passing true adds the table prefix, e.g. FnFieldLinkType(true)
	/// returns "MatchDisjointedRecord.Field_Link_Type".
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() { return "MatchDisjointedRecord";}
		public string FnGUID(bool includeTableName = false) { var fn = "GUID"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnMatchSourceGUID(bool includeTableName = false) { var fn = "MatchSourceGUID"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnParentMatchPatternGUID(bool includeTableName = false) { var fn = "ParentMatchPatternGUID"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnParentTableName(bool includeTableName = false) { var fn = "Parent_Table_Name"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnParentFieldName(bool includeTableName = false) { var fn = "Parent_Field_Name"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnChildMatchPatternGUID(bool includeTableName = false) { var fn = "ChildMatchPatternGUID"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnChildTableName(bool includeTableName = false) { var fn = "Child_Table_Name"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnChildFieldName(bool includeTableName = false) { var fn = "Child_Field_Name"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnFieldLinkType(bool includeTableName = false) { var fn = "Field_Link_Type"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnParentStartPosition(bool includeTableName = false) { var fn = "Parent_Start_Position"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnChildStartPosition(bool includeTableName = false) { var fn = "Child_Start_Position"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnDataLength(bool includeTableName = false) { var fn = "Data_Length"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }
		public string FnMatchSortOrder(bool includeTableName = false) { var fn = "Match_Sort_Order"; if (includeTableName) { fn = "MatchDisjointedRecord." + fn; } return fn;  }

	}
	
	/// <summary>
	/// One parent-to-child link rule between two match patterns, keyed on GUID. NPoco maps only the
	/// properties marked Column.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("MatchDisjointedRecord"), TableName("MatchDisjointedRecord"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("MatchSourceGUID"), Unique.Lib.NPoco.Column("MatchSourceGUID")]
		public Guid MatchSourceGUID { get; set; }
		
		/// <summary>
		/// Each side is stored as a pattern GUID and also as table and field names. IsMatch
		/// compares each of these separately.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ParentMatchPatternGUID"), Unique.Lib.NPoco.Column("ParentMatchPatternGUID")]
		public Guid ParentMatchPatternGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Parent_Table_Name"), Unique.Lib.NPoco.Column("Parent_Table_Name")]
		public string ParentTableName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Parent_Field_Name"), Unique.Lib.NPoco.Column("Parent_Field_Name")]
		public string ParentFieldName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("ChildMatchPatternGUID"), Unique.Lib.NPoco.Column("ChildMatchPatternGUID")]
		public Guid ChildMatchPatternGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Child_Table_Name"), Unique.Lib.NPoco.Column("Child_Table_Name")]
		public string ChildTableName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Child_Field_Name"), Unique.Lib.NPoco.Column("Child_Field_Name")]
		public string ChildFieldName { get; set; }
		
		/// <summary>
		/// Only 1 and 2 have a defined meaning. The byte type admits 0 to 255, this class does not
		/// restrict it, and an unset value is 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Field_Link_Type"), Unique.Lib.NPoco.Column("Field_Link_Type")]
		public byte FieldLinkType { get; set; }
		
		/// <summary>
		/// Nullable. It has meaning for link type 2, where parent and child values share a start
		/// position. IsMatch treats null and 0 as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Parent_Start_Position"), Unique.Lib.NPoco.Column("Parent_Start_Position")]
		public int? ParentStartPosition { get; set; }
		
		/// <summary>
		/// Child counterpart of ParentStartPosition, with the same null rules.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Child_Start_Position"), Unique.Lib.NPoco.Column("Child_Start_Position")]
		public int? ChildStartPosition { get; set; }
		
		/// <summary>
		/// Nullable length of the value matched between parent and child. Null differs from 0 in
		/// IsMatch.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Data_Length"), Unique.Lib.NPoco.Column("Data_Length")]
		public int? DataLength { get; set; }
		
		/// <summary>
		/// Not nullable, so a rule never given an order holds 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Match_Sort_Order"), Unique.Lib.NPoco.Column("Match_Sort_Order")]
		public int MatchSortOrder { get; set; }
		
		/// <summary>
		/// Shallow copy. All properties are value types or immutable strings, so the copy is
		/// independent of this instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
