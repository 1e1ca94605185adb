/*
 * Maps rows of CiscoEquipmentServicesView, which list equipment or service entries with
 * quantities, costs, dates and location, into DTOBasic objects and names their columns. SchemaDef
 * spells each column once, and SchemaName turns those spellings into bare or view-qualified
 * strings for building queries. DTOBasic binds each property to the same constant through a
 * reflection attribute and an NPoco attribute. Query specialises the shared CommonQuery base for
 * this row type, and Copy yields an independent duplicate of a row.
 */
using System;

using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;

using EN = Unique.DTO.View.CiscoEquipmentServicesView;




namespace Unique.DTO.View.CiscoEquipmentServicesView
{
	/// <summary>
	/// One constant per column. "EquipmentServiceType" has no underscores, unlike the other
	/// multi-word names, so copy its spelling exactly rather than deriving it from the constant
	/// name.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is also the prefix that SchemaName puts in front of qualified column names.
		/// </summary>
		public const string							TableOrViewName	= "CiscoEquipmentServicesView";
		public const string							FdGUID			= "GUID";
		public const string							FdSwitchName	= "Switch_Name";
		public const string							FdMACAddress	= "MAC_Address";
		public const string							FdEndUser		= "End_User";
		public const string							FdButtonNumber	= "Button_Number";
		public const string							FdDirectoryNumber	= "Directory_Number";
		public const string							FdEquipmentServiceType	= "EquipmentServiceType";
		public const string							FdEquipmentName	= "Equipment_Name";
		public const string							FdQuantity		= "Quantity";
		public const string							FdAdjustedOneTimeCost	= "Adjusted_One_Time_Cost";
		public const string							FdAdjustedRecurringCost	= "Adjusted_Recurring_Cost";
		public const string							FdInstallDate	= "Install_Date";
		public const string							FdDeleteDate	= "Delete_Date";
		public const string							FdSerialNumber	= "Serial_Number";
		public const string							FdLocation		= "Location";
		public const string							FdNotes			= "Notes";
	}


	/// <summary>
	/// Each method starts from one SchemaDef constant and prefixes "CiscoEquipmentServicesView."
	/// only when includeTableName is true; the class holds no fields.
	/// </summary>
	public class SchemaName
	{
		public string								TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		public string								FnGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnSwitchName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSwitchName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnMACAddress(bool includeTableName = false)
		{
			string									result = SchemaDef.FdMACAddress;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnEndUser(bool includeTableName = false)
		{
			string									result = SchemaDef.FdEndUser;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnButtonNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdButtonNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnDirectoryNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdDirectoryNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// Worked case showing the differing spelling: FnEquipmentServiceType() gives
		/// "EquipmentServiceType", and FnEquipmentServiceType(true) gives
		/// "CiscoEquipmentServicesView.EquipmentServiceType".
		/// </summary>
		public string								FnEquipmentServiceType(bool includeTableName = false)
		{
			string									result = SchemaDef.FdEquipmentServiceType;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnEquipmentName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdEquipmentName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnQuantity(bool includeTableName = false)
		{
			string									result = SchemaDef.FdQuantity;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// FnAdjustedOneTimeCost(true) returns "CiscoEquipmentServicesView.Adjusted_One_Time_Cost";
		/// the prefix is plain concatenation with no quoting.
		/// </summary>
		public string								FnAdjustedOneTimeCost(bool includeTableName = false)
		{
			string									result = SchemaDef.FdAdjustedOneTimeCost;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnAdjustedRecurringCost(bool includeTableName = false)
		{
			string									result = SchemaDef.FdAdjustedRecurringCost;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnInstallDate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdInstallDate;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnDeleteDate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdDeleteDate;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnSerialNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSerialNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnLocation(bool includeTableName = false)
		{
			string									result = SchemaDef.FdLocation;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// A column added to SchemaDef can only be reached through SchemaName once a method in this
		/// same pattern is added.
		/// </summary>
		public string								FnNotes(bool includeTableName = false)
		{
			string									result = SchemaDef.FdNotes;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
	}
}



namespace Unique.DTO.View.CiscoEquipmentServicesView
{
	#region Basic



	/// <summary>
	/// Row object. Under NPoco's convention, ExplicitColumns maps only properties with a Column
	/// attribute. Serializable lets serializers that require the attribute handle instances.
	/// </summary>
	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName),
	TableName(SchemaDef.TableOrViewName),
	ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Each property names its column twice with the same constant, once for the reflection
		/// utilities and once for NPoco. Both must change together, or the two readers disagree
		/// about the column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid									GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
		public string								SwitchName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdMACAddress)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress)]
		public string								MACAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEndUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
		public string								EndUser { get; set; }
		/// <summary>
		/// ButtonNumber is a non-nullable int, so a new instance holds 0 rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		public int									ButtonNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
		public string								DirectoryNumber { get; set; }
		/// <summary>
		/// EquipmentServiceType is held as a string, so whatever the column holds is carried
		/// through without conversion to a fixed set of values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEquipmentServiceType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentServiceType)]
		public string								EquipmentServiceType { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEquipmentName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEquipmentName)]
		public string								EquipmentName { get; set; }
		/// <summary>
		/// Quantity and both cost fields use decimal?, which keeps exact base-10 values for amounts
		/// and allows null where a row has no figure.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdQuantity)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdQuantity)]
		public decimal?								Quantity { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAdjustedOneTimeCost)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAdjustedOneTimeCost)]
		public decimal?								AdjustedOneTimeCost { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAdjustedRecurringCost)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAdjustedRecurringCost)]
		public decimal?								AdjustedRecurringCost { get; set; }
		/// <summary>
		/// Both dates are nullable and start as null on a new instance.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdInstallDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdInstallDate)]
		public DateTime?							InstallDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDeleteDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDeleteDate)]
		public DateTime?							DeleteDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSerialNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSerialNumber)]
		public string								SerialNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLocation)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLocation)]
		public string								Location { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNotes)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNotes)]
		public string								Notes { get; set; }


		#region Various copy constructors and copy functions

		/// <summary>
		/// Shallow copy by MemberwiseClone. All properties are value types, nullable value types or
		/// strings, so changing the copy leaves the source row untouched.
		/// </summary>
		public DTOBasic								Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion Various copy constructors and copy functions
	}


	/// <summary>
	/// Empty body: all query behaviour comes from CommonQuery specialised for DTOBasic, which gives
	/// this view its own query type name.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}


	#endregion
}
