/*
 * Maps the four-column PortBySiteAndSwitch table or view. SchemaDef gives its names as constants,
 * and SchemaName returns them, optionally qualified with the view name. DTOBasic is the row type,
 * with attributes for both the Unique reflection layer and NPoco, and Query binds CommonQuery to
 * that type.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortBySiteAndSwitch
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortBySiteAndSwitch";
		public const string FdGUID = "GUID";
		public const string FdPortName = "Port_Name";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSiteGUID = "SiteGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortBySiteAndSwitch";
		}
		
		/// <summary>
		/// FnGUID(true) returns PortBySiteAndSwitch.GUID and the default returns GUID; the other
		/// methods follow the same rule.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string s = "GUID";
			if (includeTableName)
				s = "PortBySiteAndSwitch." + s;
			return s;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string s = "Port_Name";
			if (includeTableName)
				s = "PortBySiteAndSwitch." + s;
			return s;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string s = "SwitchGUID";
			if (includeTableName)
				s = "PortBySiteAndSwitch." + s;
			return s;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string s = "SiteGUID";
			if (includeTableName)
				s = "PortBySiteAndSwitch." + s;
			return s;
		}
    }

	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortBySiteAndSwitch"), NPoco.TableName("PortBySiteAndSwitch"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID"), NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Name"), NPoco.Column("Port_Name")]
		public string PortName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		/// <summary>
		/// Nullable, so a row with no site value maps to null, while SwitchGUID is a non-nullable
		/// Guid.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID"), NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }

        /// <summary>
        /// Shallow MemberwiseClone. All four properties are Guids or strings, so the copy can be
        /// changed without touching the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	public class Query : CommonQuery<DTOBasic>
	{
    }
}
