/*
 * Maps the PendingScriptsSets view to DTOBasic, one row per record. Each row holds a GUID, a
 * required SiteGUID, optional OrganizationGUID and SwitchGUID, and text columns for building,
 * floor, room, jack, primary number, port, site, switch and organization names. Column names
 * appear here only in the attributes on each property, so code that needs them as strings repeats
 * those literals. Query specializes CommonQuery on DTOBasic.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PendingScriptsSets
{
    [Serializable]
	[TableOrView("PendingScriptsSets")]
	[TableName("PendingScriptsSets")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        /// <summary>
        /// SiteGUID is a non-nullable Guid, while OrganizationGUID and SwitchGUID are Guid?, so
        /// only those two can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column( "SiteGUID" )]
		public Guid SiteGUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Unique.Lib.NPoco.Column( "OrganizationGUID" )]
		public Guid? OrganizationGUID {get;set;}
        /// <summary>
        /// BuildingName and DirectoryBuildingName map two distinct columns, Building_Name and
        /// Directory_Building_Name; the attribute strings, not the property names, decide which
        /// column fills which property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name")]
        [Unique.Lib.NPoco.Column( "Building_Name" )]
		public string BuildingName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Building_Name")]
        [Unique.Lib.NPoco.Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
        [Unique.Lib.NPoco.Column( "Floor" )]
		public string Floor {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
        [Unique.Lib.NPoco.Column( "Room" )]
		public string Room {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")]
        [Unique.Lib.NPoco.Column( "Jack" )]
		public string Jack {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number")]
        [Unique.Lib.NPoco.Column( "Primary_Number" )]
		public string PrimaryNumber {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Port_Name")]
        [Unique.Lib.NPoco.Column( "Port_Name" )]
		public string PortName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column( "SwitchGUID" )]
		public Guid? SwitchGUID {get;set;}
        /// <summary>
        /// Site is a text column separate from SiteGUID above, and both come from the same row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
        [Unique.Lib.NPoco.Column( "Site" )]
		public string Site {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Name")]
        [Unique.Lib.NPoco.Column( "Switch_Name" )]
		public string SwitchName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
        [Unique.Lib.NPoco.Column( "Organization_Name" )]
		public string OrganizationName {get;set;}
		
		/// <summary>
		/// Shallow clone; every property is a value type, a nullable value type or a string.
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
