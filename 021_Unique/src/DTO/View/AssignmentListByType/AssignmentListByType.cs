/*
 * Maps the AssignmentListByType view, whose rows carry an identifier plus optional set, segment,
 * circuit and port references, along with circuit name, segment number, directory number and port
 * name. It follows the SchemaDef, SchemaName, DTOBasic and Query layout, and DTOBasic implements
 * GUIDField like AssignmentList. Only GUID is non-nullable; the other GUIDs and the segment number
 * are nullable, so a row may lack any of them.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignmentListByType
{
	public class SchemaDef
	{
		public const string TableOrViewName="AssignmentListByType";
		public const string FdGUID="GUID";
		public const string FdSetGUID="SetGUID";
		public const string FdSegmentGUID="SegmentGUID";
		public const string FdCircuitGUID="CircuitGUID";
		public const string FdCircuitName="Circuit_Name";
		public const string FdSegmentNumber="Segment_Number";
		public const string FdDirectoryNumber="Directory_Number";
		public const string FdPortName="Port_Name";
		public const string FdPortGUID="PortGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName() {return "AssignmentListByType";}
		public string FnGUID(bool includeTableName=false) 
			{var fn = "GUID";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnSetGUID(bool includeTableName=false) 
			{var fn = "SetGUID";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnSegmentGUID(bool includeTableName=false) 
			{var fn = "SegmentGUID";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnCircuitGUID(bool includeTableName=false) 
			{var fn = "CircuitGUID";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnCircuitName(bool includeTableName=false) 
			{var fn = "Circuit_Name";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnSegmentNumber(bool includeTableName=false) 
			{var fn = "Segment_Number";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnDirectoryNumber(bool includeTableName=false) 
			{var fn = "Directory_Number";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		/// <summary>
		/// FnPortName(true) returns "AssignmentListByType.Port_Name"; the column keeps its
		/// underscore while the property is named PortName.
		/// </summary>
		public string FnPortName(bool includeTableName=false) 
			{var fn = "Port_Name";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
		public string FnPortGUID(bool includeTableName=false) 
			{var fn = "PortGUID";if(includeTableName) fn="AssignmentListByType."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignmentListByType")]
    [Lib.NPoco.TableName("AssignmentListByType")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase,GUIDField
	{
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
        /// <summary>
        /// SetGUID, SegmentGUID, CircuitGUID and PortGUID are each Guid?, so a null marks a
        /// reference the row does not have. Check HasValue first, because reading Value on an empty
        /// one throws InvalidOperationException.
        /// </summary>
        [Column("SetGUID")]
        [Lib.NPoco.Column("SetGUID")]
		public Guid? SetGUID { get; set; }
        [Column("SegmentGUID")]
        [Lib.NPoco.Column("SegmentGUID")]
		public Guid? SegmentGUID { get; set; }
        [Column("CircuitGUID")]
        [Lib.NPoco.Column("CircuitGUID")]
		public Guid? CircuitGUID { get; set; }
        [Column("Circuit_Name")]
        [Lib.NPoco.Column("Circuit_Name")]
		public string CircuitName { get; set; }
        /// <summary>
        /// Segment_Number maps to short?, so values are limited to -32768 through 32767, and a
        /// larger number cannot be held in this property.
        /// </summary>
        [Column("Segment_Number")]
        [Lib.NPoco.Column("Segment_Number")]
		public short? SegmentNumber { get; set; }
        [Column("Directory_Number")]
        [Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }
        [Column("Port_Name")]
        [Lib.NPoco.Column("Port_Name")]
		public string PortName { get; set; }
        [Column("PortGUID")]
        [Lib.NPoco.Column("PortGUID")]
		public Guid? PortGUID { get; set; }
		/// <summary>
		/// Shallow copy via MemberwiseClone; the properties are value types, nullable value types
		/// or strings, so the copy is independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignmentListByType.DTOBasic>
	{
	}

}
