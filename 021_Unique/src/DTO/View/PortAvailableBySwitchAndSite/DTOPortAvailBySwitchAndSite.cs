/*
 * Maps the PortAvailableBySwitchAndSite table or view, whose thirteen columns match those of
 * PortAvailBySwitchAndSite_Unrsrv. It does so in three forms: SchemaDef constants, SchemaName
 * methods that can prefix the view name, and the DTOBasic row type annotated for both the Unique
 * reflection layer and NPoco. Query ties CommonQuery to that row type. Each column name is written
 * separately in each form, so a change to the view needs all three updated.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAvailableBySwitchAndSite
{
	/// <summary>
	/// Compile-time constants; callers in other assemblies keep the old value until they are
	/// rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PortAvailableBySwitchAndSite";
		public const string FdGUID = "GUID";
		public const string FdPortGroupGUID = "PortGroupGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdCardName = "Card_Name";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdStartOption = "Start_Option";
		public const string FdBad = "Bad";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
		public const string FdReusable = "Reusable";
		public const string FdChannel = "Channel";
		public const string FdNotes = "Notes";
	}

	/// <summary>
	/// Each method returns one column name; passing true puts the view name and a dot in front of
	/// it.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortAvailableBySwitchAndSite";
		}
		
		/// <summary>
		/// For example, FnGUID() yields GUID and FnGUID(true) yields
		/// PortAvailableBySwitchAndSite.GUID. The qualified form avoids an ambiguous GUID when this
		/// view is joined with another source that has the same column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string s = "GUID";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnPortGroupGUID(bool includeTableName = false)
		{
			string s = "PortGroupGUID";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string s = "Port_Name";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnCardType(bool includeTableName = false)
		{
			string s = "Card_Type";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnCardName(bool includeTableName = false)
		{
			string s = "Card_Name";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string s = "SwitchGUID";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnStartOption(bool includeTableName = false)
		{
			string s = "Start_Option";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnBad(bool includeTableName = false)
		{
			string s = "Bad";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string s = "SiteGUID";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnMultiModeServiceType(bool includeTableName = false)
		{
			string s = "Multi_Mode_Service_Type";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnReusable(bool includeTableName = false)
		{
			string s = "Reusable";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnChannel(bool includeTableName = false)
		{
			string s = "Channel";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
		public string FnNotes(bool includeTableName = false)
		{
			string s = "Notes";
			if (includeTableName)
				s = "PortAvailableBySwitchAndSite." + s;
			return s;
		}
    }

	/// <summary>
	/// TableOrView and NPoco.TableName both give the view name. With ExplicitColumns, NPoco maps
	/// only properties that carry NPoco.Column, so a new property needs both Column attributes to
	/// be read by both layers.
	/// </summary>
	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortAvailableBySwitchAndSite"), NPoco.TableName("PortAvailableBySwitchAndSite"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID"), NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("PortGroupGUID"), NPoco.Column("PortGroupGUID")]
		public System.Guid PortGroupGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Name"), NPoco.Column("Port_Name")]
		public string PortName { get; set; }
		/// <summary>
		/// Card_Type, Start_Option and Multi_Mode_Service_Type are byte-typed codes, so they can
		/// hold only values from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Card_Type"), NPoco.Column("Card_Type")]
		public byte CardType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Name"), NPoco.Column("Card_Name")]
		public string CardName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Start_Option"), NPoco.Column("Start_Option")]
		public byte StartOption { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Bad"), NPoco.Column("Bad")]
		public bool Bad { get; set; }
		/// <summary>
		/// Only SiteGUID is nullable, so a row with no site value gives null here; the other Guid
		/// properties cannot represent a missing value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID"), NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Multi_Mode_Service_Type"), NPoco.Column("Multi_Mode_Service_Type")]
		public byte MultiModeServiceType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Reusable"), NPoco.Column("Reusable")]
		public bool Reusable { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Channel"), NPoco.Column("Channel")]
		public string Channel { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Notes"), NPoco.Column("Notes")]
		public string Notes { get; set; }

        /// <summary>
        /// Shallow copy: value-type properties are duplicated and string references are shared,
        /// which does no harm because strings cannot be changed in place.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Has no members of its own; it fixes CommonQuery's type parameter to this DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
