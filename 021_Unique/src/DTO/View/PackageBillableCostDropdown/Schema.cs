/*
 * Maps the PackageBillableCostDropdown view, a flat list of GUID, Equipment_Name, Part_Name and
 * PackageGUID. SchemaDef and SchemaName give the column names for hand-written SQL, DTOBasic
 * receives each row through paired column attributes, and Query binds CommonQuery to that DTO. The
 * three sets of name strings are separate literals that must match one another and the view.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PackageBillableCostDropdown
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PackageBillableCostDropdown";
		public const string FdGUID = "GUID";
		public const string FdEquipmentName = "Equipment_Name";
		public const string FdPartName = "Part_Name";
		public const string FdPackageGUID = "PackageGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PackageBillableCostDropdown";
		}

		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "PackageBillableCostDropdown."+field;
			}
			return field;
		}
		public string FnEquipmentName(bool includeTableName=false)
		{
			string field = "Equipment_Name";
			if(includeTableName)
			{
				field = "PackageBillableCostDropdown."+field;
			}
			return field;
		}
		public string FnPartName(bool includeTableName=false)
		{
			string field = "Part_Name";
			if(includeTableName)
			{
				field = "PackageBillableCostDropdown."+field;
			}
			return field;
		}
		public string FnPackageGUID(bool includeTableName=false)
		{
			string field = "PackageGUID";
			if(includeTableName)
			{
				field = "PackageBillableCostDropdown."+field;
			}
			return field;
		}
	}

    [Serializable]
	[TableOrView("PackageBillableCostDropdown")]
	[TableName("PackageBillableCostDropdown")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// Each property carries two column attributes naming the same column, one from the
        /// project's reflection utilities and one for the NPoco mapper. Because ExplicitColumns is
        /// set, NPoco's convention maps a property only if it has the Column attribute.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Name")]
        [Unique.Lib.NPoco.Column( "Equipment_Name" )]
		public string EquipmentName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Part_Name")]
        [Unique.Lib.NPoco.Column( "Part_Name" )]
		public string PartName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PackageGUID")]
        [Unique.Lib.NPoco.Column( "PackageGUID" )]
		public Guid PackageGUID {get;set;}
		
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type or an
		/// immutable string, so the copy can be edited without touching the source.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
