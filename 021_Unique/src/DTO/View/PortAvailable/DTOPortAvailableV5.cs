/*
 * Describes the PortAvailable table or view in the same three forms as the other port views:
 * SchemaDef constants, SchemaName methods that can qualify a column with the view name, and the
 * DTOBasic row type mapped by attributes. Query binds CommonQuery to that row type. Unlike the
 * switch-and-site views, it has no SwitchGUID or SiteGUID column and adds Do_Not_Sync.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAvailable
{
	/// <summary>
	/// Twelve column names. Each must match the strings in SchemaName and in the DTOBasic
	/// attributes, because no code checks them against each other.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PortAvailable";
		public const string FdGUID = "GUID";
		public const string FdPortGroupGUID = "PortGroupGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdCardName = "Card_Name";
		public const string FdStartOption = "Start_Option";
		public const string FdBad = "Bad";
		public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
		public const string FdReusable = "Reusable";
		public const string FdDoNotSync = "Do_Not_Sync";
		public const string FdChannel = "Channel";
		public const string FdNotes = "Notes";
	}

	/// <summary>
	/// Returns the same names as SchemaDef, but from instance methods so each name can be qualified
	/// on request.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortAvailable";
		}
		
		/// <summary>
		/// FnGUID() gives GUID and FnGUID(true) gives PortAvailable.GUID; the qualified form is for
		/// SQL in which another source also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string s = "GUID";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnPortGroupGUID(bool includeTableName = false)
		{
			string s = "PortGroupGUID";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string s = "Port_Name";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnCardType(bool includeTableName = false)
		{
			string s = "Card_Type";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnCardName(bool includeTableName = false)
		{
			string s = "Card_Name";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnStartOption(bool includeTableName = false)
		{
			string s = "Start_Option";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnBad(bool includeTableName = false)
		{
			string s = "Bad";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnMultiModeServiceType(bool includeTableName = false)
		{
			string s = "Multi_Mode_Service_Type";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnReusable(bool includeTableName = false)
		{
			string s = "Reusable";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnDoNotSync(bool includeTableName = false)
		{
			string s = "Do_Not_Sync";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnChannel(bool includeTableName = false)
		{
			string s = "Channel";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
		public string FnNotes(bool includeTableName = false)
		{
			string s = "Notes";
			if (includeTableName)
				s = "PortAvailable." + s;
			return s;
		}
    }

	/// <summary>
	/// ExplicitColumns makes NPoco map only properties that carry NPoco.Column, so NPoco skips a
	/// property added without it; the Unique reflection attributes name the same columns
	/// separately.
	/// </summary>
	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortAvailable"), NPoco.TableName("PortAvailable"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID"), NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("PortGroupGUID"), NPoco.Column("PortGroupGUID")]
		public System.Guid PortGroupGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Name"), NPoco.Column("Port_Name")]
		public string PortName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Type"), NPoco.Column("Card_Type")]
		public byte CardType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Name"), NPoco.Column("Card_Name")]
		public string CardName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Start_Option"), NPoco.Column("Start_Option")]
		public byte StartOption { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Bad"), NPoco.Column("Bad")]
		public bool Bad { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Multi_Mode_Service_Type"), NPoco.Column("Multi_Mode_Service_Type")]
		public byte MultiModeServiceType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Reusable"), NPoco.Column("Reusable")]
		public bool Reusable { get; set; }
		/// <summary>
		/// DoNotSync is a plain bool, so on the object it always reads as true or false; this row
		/// type has no nullable value-type property at all.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Do_Not_Sync"), NPoco.Column("Do_Not_Sync")]
		public bool DoNotSync { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Channel"), NPoco.Column("Channel")]
		public string Channel { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Notes"), NPoco.Column("Notes")]
		public string Notes { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. The properties are only value types and strings, so
        /// changes to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Empty subclass that gives CommonQuery the concrete DTOBasic type for this view.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
