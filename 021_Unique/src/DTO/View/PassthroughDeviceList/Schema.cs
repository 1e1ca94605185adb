/*
 * Maps the PassthroughDeviceList view, which lists a device's GUID, Site, name, type code, install
 * date and description. SchemaDef and SchemaName expose the six column names for SQL text,
 * DTOBasic receives a row through its paired column attributes, and Query specializes CommonQuery
 * on DTOBasic. Copy on DTOBasic returns a shallow clone.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PassthroughDeviceList
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PassthroughDeviceList";
		public const string FdGUID = "GUID";
		/// <summary>
		/// Site is a text column, not a link: among its six columns this view carries the site only
		/// as a string, with no site GUID.
		/// </summary>
		public const string FdSite = "Site";
		public const string FdDeviceName = "Device_Name";
		public const string FdDeviceType = "Device_Type";
		public const string FdInstallDate = "Install_Date";
		public const string FdDescription = "Description";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PassthroughDeviceList";
		}

		/// <summary>
		/// FnGUID() returns GUID and FnGUID(true) returns PassthroughDeviceList.GUID; the qualified
		/// form keeps the name unambiguous when GUID also exists in another source of the same
		/// query.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
		public string FnSite(bool includeTableName=false)
		{
			string field = "Site";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
		public string FnDeviceName(bool includeTableName=false)
		{
			string field = "Device_Name";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
		public string FnDeviceType(bool includeTableName=false)
		{
			string field = "Device_Type";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
		public string FnInstallDate(bool includeTableName=false)
		{
			string field = "Install_Date";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
		public string FnDescription(bool includeTableName=false)
		{
			string field = "Description";
			if(includeTableName)
			{
				field = "PassthroughDeviceList."+field;
			}
			return field;
		}
	}

    [Serializable]
	[TableOrView("PassthroughDeviceList")]
	[TableName("PassthroughDeviceList")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
        [Unique.Lib.NPoco.Column( "Site" )]
		public string Site {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Name")]
        [Unique.Lib.NPoco.Column( "Device_Name" )]
		public string DeviceName {get;set;}
        /// <summary>
        /// DeviceType is byte?, so a row may have no type, and any value lies from 0 through 255
        /// with no meaning attached to it in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Device_Type")]
        [Unique.Lib.NPoco.Column( "Device_Type" )]
		public byte? DeviceType {get;set;}
        /// <summary>
        /// InstallDate is DateTime?, so a device can have no install date; DateTime carries no
        /// offset, so the value is only as zoned as the stored column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
        [Unique.Lib.NPoco.Column( "Install_Date" )]
		public DateTime? InstallDate {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
        [Unique.Lib.NPoco.Column( "Description" )]
		public string Description {get;set;}
		
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
