/*
 * Maps the PortGroupBySiteAndSwitch table or view through SchemaName methods, which return its
 * column names and can prefix each with the view name. DTOBasic is the row type, annotated for the
 * Unique reflection layer and NPoco, and Query binds CommonQuery to it. This namespace has no
 * SchemaDef class, so code needing these names uses a SchemaName instance or the attributes.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortGroupBySiteAndSwitch
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortGroupBySiteAndSwitch";
		}
		
		/// <summary>
		/// FnGUID() returns GUID and FnGUID(true) returns PortGroupBySiteAndSwitch.GUID; each
		/// method below works the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string s = "GUID";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnPortGroupName(bool includeTableName = false)
		{
			string s = "Port_Group_Name";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string s = "SwitchGUID";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string s = "Description";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnCardType(bool includeTableName = false)
		{
			string s = "Card_Type";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnMultiModeServiceType(bool includeTableName = false)
		{
			string s = "Multi_Mode_Service_Type";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string s = "SiteGUID";
			if (includeTableName)
				s = "PortGroupBySiteAndSwitch." + s;
			return s;
		}
    }

	/// <summary>
	/// With NPoco.ExplicitColumns, NPoco maps only properties marked NPoco.Column, so each column
	/// needs its attribute pair here and a matching SchemaName method.
	/// </summary>
	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortGroupBySiteAndSwitch"), NPoco.TableName("PortGroupBySiteAndSwitch"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID"), NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Group_Name"), NPoco.Column("Port_Group_Name")]
		public string PortGroupName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Description"), NPoco.Column("Description")]
		public string Description { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Type"), NPoco.Column("Card_Type")]
		public byte CardType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Multi_Mode_Service_Type"), NPoco.Column("Multi_Mode_Service_Type")]
		public byte MultiModeServiceType { get; set; }
		/// <summary>
		/// SiteGUID is the only nullable property, so a row with no site value reads as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID"), NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. All properties are value types or strings, so
        /// changing the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Adds nothing of its own; it names CommonQuery&lt;DTOBasic&gt; for this view.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
