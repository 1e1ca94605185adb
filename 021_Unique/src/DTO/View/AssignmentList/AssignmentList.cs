/*
 * Maps the AssignmentList view of items with their type, port and local circuit ID, using the
 * SchemaDef, SchemaName, DTOBasic and Query layout. DTOBasic also declares GUIDField, so rows can
 * be passed to code written against that interface.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignmentList
{
	public class SchemaDef
	{
		public const string TableOrViewName="AssignmentList";
		public const string FdGUID="GUID";
		public const string FdItemNumberorName="Item_Number_or_Name";
		public const string FdItemType="Item_Type";
		public const string FdPort="Port";
		public const string FdLocalCircuitID="Local_Circuit_ID";
	}

	public class SchemaName
	{
		public string TableOrViewName() {return "AssignmentList";}
		/// <summary>
		/// FnGUID(true) returns "AssignmentList.GUID", which tells this column apart from the GUID
		/// column of any other table in the same statement.
		/// </summary>
		public string FnGUID(bool includeTableName=false) 
			{var fn = "GUID";if(includeTableName) fn="AssignmentList."+fn;return fn;}
		public string FnItemNumberorName(bool includeTableName=false) 
			{var fn = "Item_Number_or_Name";if(includeTableName) fn="AssignmentList."+fn;return fn;}
		public string FnItemType(bool includeTableName=false) 
			{var fn = "Item_Type";if(includeTableName) fn="AssignmentList."+fn;return fn;}
		public string FnPort(bool includeTableName=false) 
			{var fn = "Port";if(includeTableName) fn="AssignmentList."+fn;return fn;}
		public string FnLocalCircuitID(bool includeTableName=false) 
			{var fn = "Local_Circuit_ID";if(includeTableName) fn="AssignmentList."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignmentList")]
    [Lib.NPoco.TableName("AssignmentList")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase,GUIDField
	{
        /// <summary>
        /// GUID is non-nullable here, so a DTOBasic created in code holds Guid.Empty until one is
        /// assigned; test against Guid.Empty, not null.
        /// </summary>
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
        [Column("Item_Number_or_Name")]
        [Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
        [Column("Item_Type")]
        [Lib.NPoco.Column("Item_Type")]
		public string ItemType { get; set; }
        [Column("Port")]
        [Lib.NPoco.Column("Port")]
		public string Port { get; set; }
        [Column("Local_Circuit_ID")]
        [Lib.NPoco.Column("Local_Circuit_ID")]
		public string LocalCircuitID { get; set; }
		/// <summary>
		/// Shallow copy via MemberwiseClone; all properties are a Guid or strings, so the copy is
		/// independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignmentList.DTOBasic>
	{
	}

}
