/*
 * Maps the PortAvailBySwitchAndSite_Unrsrv table or view to C# in three parallel forms. SchemaDef
 * holds its name and thirteen column names as constants. SchemaName returns the same names from
 * instance methods that can prefix the view name. DTOBasic is the row type, and each property
 * carries its column name in two attribute sets, one for the Unique reflection layer and one for
 * NPoco. Query binds CommonQuery to DTOBasic. Nothing links the three copies of a column name, so
 * a renamed or added column must be changed in SchemaDef, SchemaName and the DTOBasic attributes
 * alike.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAvailBySwitchAndSiteUnrsrv
{
	/// <summary>
	/// Const values are compiled into every caller, so a change here reaches other assemblies only
	/// when they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PortAvailBySwitchAndSite_Unrsrv";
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
	/// Instance methods rather than constants, so a caller needs a SchemaName object; each method
	/// returns one column name, optionally qualified with the view name.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortAvailBySwitchAndSite_Unrsrv";
		}
		
		/// <summary>
		/// With includeTableName false, the default, this returns GUID; with true it returns
		/// PortAvailBySwitchAndSite_Unrsrv.GUID, the form needed when a query joins sources that
		/// share a GUID column. Every Fn method below follows the same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string s = "GUID";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnPortGroupGUID(bool includeTableName = false)
		{
			string s = "PortGroupGUID";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string s = "Port_Name";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnCardType(bool includeTableName = false)
		{
			string s = "Card_Type";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnCardName(bool includeTableName = false)
		{
			string s = "Card_Name";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string s = "SwitchGUID";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnStartOption(bool includeTableName = false)
		{
			string s = "Start_Option";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnBad(bool includeTableName = false)
		{
			string s = "Bad";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string s = "SiteGUID";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnMultiModeServiceType(bool includeTableName = false)
		{
			string s = "Multi_Mode_Service_Type";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnReusable(bool includeTableName = false)
		{
			string s = "Reusable";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnChannel(bool includeTableName = false)
		{
			string s = "Channel";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
		public string FnNotes(bool includeTableName = false)
		{
			string s = "Notes";
			if (includeTableName)
				s = "PortAvailBySwitchAndSite_Unrsrv." + s;
			return s;
		}
    }

	/// <summary>
	/// With NPoco.ExplicitColumns, NPoco maps only properties marked NPoco.Column, so it skips a
	/// property added without that attribute; the Unique TableOrView and Column attributes give the
	/// same names separately for the project's own reflection code.
	/// </summary>
	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortAvailBySwitchAndSite_Unrsrv"), NPoco.TableName("PortAvailBySwitchAndSite_Unrsrv"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID"), NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("PortGroupGUID"), NPoco.Column("PortGroupGUID")]
		public System.Guid PortGroupGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Name"), NPoco.Column("Port_Name")]
		public string PortName { get; set; }
		/// <summary>
		/// Card_Type, Start_Option and Multi_Mode_Service_Type are held as byte, so the values read
		/// into them must fit in 0 to 255.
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
		/// SiteGUID is the only nullable key here, so a row with no site value reads as null; GUID,
		/// PortGroupGUID and SwitchGUID are plain Guids and cannot hold a missing value.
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
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Adds no members; all query behaviour comes from CommonQuery, typed here to this namespace's
	/// DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
