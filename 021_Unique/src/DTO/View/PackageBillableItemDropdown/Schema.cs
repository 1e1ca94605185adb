/*
 * Maps the PackageBillableItemDropdown view's GUID, Serial_Number and PackageGUID columns. It
 * provides constants in SchemaDef, optionally view-qualified names in SchemaName, a row type
 * DTOBasic with matching column attributes, and Query built on CommonQuery for that row type.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PackageBillableItemDropdown
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PackageBillableItemDropdown";
		public const string FdGUID = "GUID";
		public const string FdSerialNumber = "Serial_Number";
		public const string FdPackageGUID = "PackageGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PackageBillableItemDropdown";
		}

		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "PackageBillableItemDropdown."+field;
			}
			return field;
		}
		/// <summary>
		/// FnSerialNumber(true) yields PackageBillableItemDropdown.Serial_Number, but the DTOBasic
		/// property is SerialNumber without the underscore, so SQL must use this string, not the
		/// property name.
		/// </summary>
		public string FnSerialNumber(bool includeTableName=false)
		{
			string field = "Serial_Number";
			if(includeTableName)
			{
				field = "PackageBillableItemDropdown."+field;
			}
			return field;
		}
		public string FnPackageGUID(bool includeTableName=false)
		{
			string field = "PackageGUID";
			if(includeTableName)
			{
				field = "PackageBillableItemDropdown."+field;
			}
			return field;
		}
	}

    [Serializable]
	[TableOrView("PackageBillableItemDropdown")]
	[TableName("PackageBillableItemDropdown")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
        [Unique.Lib.NPoco.Column( "Serial_Number" )]
		public string SerialNumber {get;set;}
        /// <summary>
        /// PackageGUID is a non-nullable Guid, so a newly constructed DTOBasic holds Guid.Empty
        /// here until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PackageGUID")]
        [Unique.Lib.NPoco.Column( "PackageGUID" )]
		public Guid PackageGUID {get;set;}
		
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
