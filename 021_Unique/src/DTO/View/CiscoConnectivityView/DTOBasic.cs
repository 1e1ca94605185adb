/*
 * Gives access to rows of CiscoConnectivityView, which pair a directory number with building,
 * floor, room, jack, path, phone and switch details. SchemaDef is the one place each name is
 * spelled, and SchemaName returns those spellings for query text with an optional view-name
 * prefix. DTOBasic holds one row and reuses the same constants on its properties, so both
 * attribute-driven mappers resolve identical columns. Query ties the common query base to
 * DTOBasic.
 */
using System;

using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;

using EN = Unique.DTO.View.CiscoConnectivityView;




namespace Unique.DTO.View.CiscoConnectivityView
{
	/// <summary>
	/// Column names are kept exactly as the database spells them, with underscores, while the
	/// constant names drop them; for example, FdConnectivityMisc1 is "Connectivity_Misc_1". The
	/// values are baked into callers at compile time, so changing one requires rebuilding those
	/// callers.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is also the prefix that SchemaName puts in front of every qualified column name.
		/// </summary>
		public const string							TableOrViewName	= "CiscoConnectivityView";
		public const string							FdGUID			= "GUID";
		public const string							FdDirectoryNumber	= "Directory_Number";
		public const string							FdBuildingName	= "Building_Name";
		public const string							FdDirectoryBuildingName	= "Directory_Building_Name";
		public const string							FdAlternateLocation	= "Alternate_Location";
		public const string							FdFloor			= "Floor";
		public const string							FdRoom			= "Room";
		public const string							FdJack			= "Jack";
		public const string							FdConnectionName	= "Connection_Name";
		public const string							FdPathNumber	= "Path_Number";
		public const string							FdConnectivityMisc1	= "Connectivity_Misc_1";
		public const string							FdConnectivityMisc2	= "Connectivity_Misc_2";
		public const string							FdConnectivityMisc3	= "Connectivity_Misc_3";
		public const string							FdMACAddress	= "MAC_Address";
		public const string							FdPhoneModel	= "Phone_Model";
		public const string							FdPhoneTemplate	= "Phone_Template";
		public const string							FdEndUser		= "End_User";
		public const string							FdButtonNumber	= "Button_Number";
		public const string							FdSwitchName	= "Switch_Name";
	}


	/// <summary>
	/// Stateless accessor class. Every method reads only SchemaDef constants, so separate instances
	/// give identical results.
	/// </summary>
	public class SchemaName
	{
		public string								TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// With includeTableName false the result is just "GUID". With true,
		/// "CiscoConnectivityView" and a dot are put in front, giving "CiscoConnectivityView.GUID".
		/// </summary>
		public string								FnGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdGUID;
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
		public string								FnBuildingName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdBuildingName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// This returns "Directory_Building_Name", a different column from the "Building_Name" of
		/// FnBuildingName. Picking the wrong one still yields valid-looking text, so check which is
		/// meant.
		/// </summary>
		public string								FnDirectoryBuildingName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdDirectoryBuildingName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnAlternateLocation(bool includeTableName = false)
		{
			string									result = SchemaDef.FdAlternateLocation;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnFloor(bool includeTableName = false)
		{
			string									result = SchemaDef.FdFloor;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnRoom(bool includeTableName = false)
		{
			string									result = SchemaDef.FdRoom;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnJack(bool includeTableName = false)
		{
			string									result = SchemaDef.FdJack;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnConnectionName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdConnectionName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnPathNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdPathNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// The three misc accessors differ only in their constant; FnConnectivityMisc2(true) yields
		/// "CiscoConnectivityView.Connectivity_Misc_2".
		/// </summary>
		public string								FnConnectivityMisc1(bool includeTableName = false)
		{
			string									result = SchemaDef.FdConnectivityMisc1;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnConnectivityMisc2(bool includeTableName = false)
		{
			string									result = SchemaDef.FdConnectivityMisc2;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnConnectivityMisc3(bool includeTableName = false)
		{
			string									result = SchemaDef.FdConnectivityMisc3;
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
		public string								FnPhoneModel(bool includeTableName = false)
		{
			string									result = SchemaDef.FdPhoneModel;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnPhoneTemplate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdPhoneTemplate;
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
		/// <summary>
		/// Accessor for "Switch_Name". A column added to SchemaDef needs a matching method here,
		/// written in the same pattern, before callers can obtain it this way.
		/// </summary>
		public string								FnSwitchName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSwitchName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
	}
}



namespace Unique.DTO.View.CiscoConnectivityView
{
	#region Basic



	/// <summary>
	/// One row of the view. Under NPoco's convention, ExplicitColumns lets only properties marked
	/// with a Column attribute take part in mapping. Serializable lets serializers that require
	/// that attribute process the object.
	/// </summary>
	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName),
	TableName(SchemaDef.TableOrViewName),
	ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Every property repeats the same SchemaDef constant in two attributes, one from the
		/// reflection utilities and one from NPoco. Changing only one of them would leave the two
		/// readers pointing at different columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid									GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
		public string								DirectoryNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBuildingName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingName)]
		public string								BuildingName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryBuildingName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryBuildingName)]
		public string								DirectoryBuildingName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAlternateLocation)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAlternateLocation)]
		public string								AlternateLocation { get; set; }
		/// <summary>
		/// Floor, Room and Jack are typed as text, not numbers, so no numeric conversion is implied
		/// for them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFloor)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFloor)]
		public string								Floor { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRoom)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRoom)]
		public string								Room { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdJack)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdJack)]
		public string								Jack { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdConnectionName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdConnectionName)]
		public string								ConnectionName { get; set; }
		/// <summary>
		/// PathNumber is the one nullable integer and can hold null for a row without a path.
		/// ButtonNumber below is a plain int that defaults to 0 on a new instance.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPathNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPathNumber)]
		public int?									PathNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdConnectivityMisc1)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdConnectivityMisc1)]
		public string								ConnectivityMisc1 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdConnectivityMisc2)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdConnectivityMisc2)]
		public string								ConnectivityMisc2 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdConnectivityMisc3)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdConnectivityMisc3)]
		public string								ConnectivityMisc3 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdMACAddress)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress)]
		public string								MACAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPhoneModel)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPhoneModel)]
		public string								PhoneModel { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPhoneTemplate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPhoneTemplate)]
		public string								PhoneTemplate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEndUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
		public string								EndUser { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		public int									ButtonNumber { get; set; }
		/// <summary>
		/// SwitchName comes last, after ButtonNumber, in the same order as in SchemaDef. Property
		/// order has no bearing on which column is read, because the names come from the
		/// attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
		public string								SwitchName { get; set; }


		#region Various copy constructors and copy functions

		/// <summary>
		/// MemberwiseClone copies every property. All of them are value types or strings that
		/// cannot be altered in place, so editing the copy does not reach the original.
		/// </summary>
		public DTOBasic								Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion Various copy constructors and copy functions
	}


	/// <summary>
	/// Has no body, so everything it does comes from CommonQuery specialised for DTOBasic; it gives
	/// this view its own named query type.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}


	#endregion
}
