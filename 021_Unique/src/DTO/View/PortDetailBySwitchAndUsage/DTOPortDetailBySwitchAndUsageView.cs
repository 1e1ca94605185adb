/*
 * Maps the PortDetailBySwitchAndUsage table or view through SchemaDef constants, SchemaName
 * methods that can prefix the view name, and a DTOBasic row type annotated for the Unique
 * reflection layer and NPoco. Query binds CommonQuery to that row type. Unlike the other port
 * views here, it has no GUID column, so its DTOBasic implements IDTOBase alone and not GUIDField.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortDetailBySwitchAndUsage
{
	/// <summary>
	/// Eight column names, starting with SwitchGUID rather than GUID; they must stay in step with
	/// SchemaName and the DTOBasic attributes.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PortDetailBySwitchAndUsage";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdPortGroupName = "Port_Group_Name";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdCardName = "Card_Name";
		public const string FdBad = "Bad";
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdAvailable = "Available";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortDetailBySwitchAndUsage";
		}
		
		/// <summary>
		/// FnSwitchGUID(true) returns PortDetailBySwitchAndUsage.SwitchGUID; without the argument
		/// it returns SwitchGUID alone, and the other methods work the same way.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string s = "SwitchGUID";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnPortGroupName(bool includeTableName = false)
		{
			string s = "Port_Group_Name";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string s = "Port_Name";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnCardType(bool includeTableName = false)
		{
			string s = "Card_Type";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnCardName(bool includeTableName = false)
		{
			string s = "Card_Name";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnBad(bool includeTableName = false)
		{
			string s = "Bad";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnSetMainGUID(bool includeTableName = false)
		{
			string s = "SetMainGUID";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
		public string FnAvailable(bool includeTableName = false)
		{
			string s = "Available";
			if (includeTableName)
				s = "PortDetailBySwitchAndUsage." + s;
			return s;
		}
    }

	/// <summary>
	/// ExplicitColumns restricts NPoco to the properties marked NPoco.Column. This row type has no
	/// GUID property, so, unlike the other port rows, it is not declared GUIDField.
	/// </summary>
	[Serializable, Unique.Utilities.DTO.Reflection.TableOrView("PortDetailBySwitchAndUsage"), NPoco.TableName("PortDetailBySwitchAndUsage"), NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Group_Name"), NPoco.Column("Port_Group_Name")]
		public string PortGroupName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Port_Name"), NPoco.Column("Port_Name")]
		public string PortName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Type"), NPoco.Column("Card_Type")]
		public byte CardType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Card_Name"), NPoco.Column("Card_Name")]
		public string CardName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Bad"), NPoco.Column("Bad")]
		public bool Bad { get; set; }
		/// <summary>
		/// SetMainGUID is nullable, so a row without that value reads as null; SwitchGUID is a
		/// plain Guid and always holds a value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SetMainGUID"), NPoco.Column("SetMainGUID")]
		public System.Guid? SetMainGUID { get; set; }
		/// <summary>
		/// Available is an Int32 rather than a bool like Bad, so it can hold any 32-bit integer the
		/// view produces.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Available"), NPoco.Column("Available")]
		public Int32 Available { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. Every property is a value type, a nullable Guid or a
        /// string, so edits to the copy stay local.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Empty; it only fixes CommonQuery to this view's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
