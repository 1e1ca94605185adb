/*
 * Maps the AssignmentListByPath view, which pairs a PathGUID with an AssignmentGUID plus item
 * name, type and port, in the same SchemaDef, SchemaName, DTOBasic and Query layout. Unlike
 * AssignmentList, it has no GUID column and DTOBasic does not implement GUIDField.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignmentListByPath
{
	public class SchemaDef
	{
		public const string TableOrViewName="AssignmentListByPath";
		public const string FdPathGUID="PathGUID";
		public const string FdAssignmentGUID="AssignmentGUID";
		public const string FdItemNumberorName="Item_Number_or_Name";
		public const string FdItemType="Item_Type";
		public const string FdPort="Port";
	}

	public class SchemaName
	{
		public string TableOrViewName() {return "AssignmentListByPath";}
		/// <summary>
		/// For example, FnPathGUID(true) returns "AssignmentListByPath.PathGUID", and FnPathGUID()
		/// returns just "PathGUID".
		/// </summary>
		public string FnPathGUID(bool includeTableName=false) 
			{var fn = "PathGUID";if(includeTableName) fn="AssignmentListByPath."+fn;return fn;}
		public string FnAssignmentGUID(bool includeTableName=false) 
			{var fn = "AssignmentGUID";if(includeTableName) fn="AssignmentListByPath."+fn;return fn;}
		public string FnItemNumberorName(bool includeTableName=false) 
			{var fn = "Item_Number_or_Name";if(includeTableName) fn="AssignmentListByPath."+fn;return fn;}
		public string FnItemType(bool includeTableName=false) 
			{var fn = "Item_Type";if(includeTableName) fn="AssignmentListByPath."+fn;return fn;}
		public string FnPort(bool includeTableName=false) 
			{var fn = "Port";if(includeTableName) fn="AssignmentListByPath."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignmentListByPath")]
    [Lib.NPoco.TableName("AssignmentListByPath")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase
	{
        /// <summary>
        /// PathGUID and AssignmentGUID are both non-nullable Guid, so a DTOBasic built in code has
        /// Guid.Empty in each until set; compare against Guid.Empty rather than null.
        /// </summary>
        [Column("PathGUID")]
        [Lib.NPoco.Column("PathGUID")]
		public Guid PathGUID { get; set; }
        [Column("AssignmentGUID")]
        [Lib.NPoco.Column("AssignmentGUID")]
		public Guid AssignmentGUID { get; set; }
        [Column("Item_Number_or_Name")]
        [Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
        [Column("Item_Type")]
        [Lib.NPoco.Column("Item_Type")]
		public string ItemType { get; set; }
        [Column("Port")]
        [Lib.NPoco.Column("Port")]
		public string Port { get; set; }
		/// <summary>
		/// Shallow copy via MemberwiseClone; with only Guid and string properties, no mutable state
		/// is shared with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignmentListByPath.DTOBasic>
	{
	}

}
