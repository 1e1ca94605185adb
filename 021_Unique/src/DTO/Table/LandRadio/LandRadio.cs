/*
 * Maps each LandRadio row onto a DTOBasic. Every property carries a reflection-layer Column
 * attribute and an NPoco Column attribute that name the same database column, and the table and
 * key are given at class level. SchemaDef lists every column name as a const string. SchemaName
 * returns the same names at run time, with an optional "LandRadio." prefix, and Query.GetHelper
 * pairs DTOBasic with SchemaName in an InstanceTableQuery. Compare.IsMatch decides whether two
 * rows hold the same values by checking all thirty-four properties. Nothing in these classes links
 * the four lists of columns, so adding or renaming a column means editing the property, SchemaDef,
 * SchemaName and IsMatch by hand.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LandRadio
{
	//primary key GUID
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("LandRadio")]
	[Unique.Lib.NPoco.TableName("LandRadio")]
	[Unique.Lib.NPoco.PrimaryKey("GUID" )]
	[Unique.Lib.NPoco.ExplicitColumns()]
	[System.SerializableAttribute()]
	public class DTOBasic : IDTODeleteDTO, IDTOBase, GUIDField
	{
		/// <summary>
		/// The key column, named both by this reflection PrimaryKeyAttribute and by the class-level
		/// NPoco PrimaryKey attribute. Renaming it means changing both, as well as
		/// SchemaDef.FdGUID, SchemaName.FnGUID and the first check in Compare.IsMatch.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// Text columns such as this one are plain strings. This class applies no trimming, length
		/// or format check to any of them, and each one can hold null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Radio_Serial_Number")]
		[Unique.Lib.NPoco.Column("Radio_Serial_Number")]
		public string RadioSerialNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Part_Number")]
		[Unique.Lib.NPoco.Column("Radio_Part_Number")]
		public string RadioPartNumber { get; set; }

		/// <summary>
		/// Held as text rather than as a number, so comparison is character by character; in
		/// IsMatch "150.0" and "150" count as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Radio_Frequency")]
		[Unique.Lib.NPoco.Column("Radio_Frequency")]
		public string RadioFrequency { get; set; }

		/// <summary>
		/// Nullable, so a radio row can have no type. BuildingGUID just below is a non-nullable
		/// Guid and therefore can never be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("RadioTypeGUID")]
		[Unique.Lib.NPoco.Column("RadioTypeGUID")]
		public Nullable<System.Guid> RadioTypeGUID { get; set; }

		/// <summary>
		/// Being a non-nullable Guid, this cannot represent a missing building the way
		/// RadioTypeGUID and OrganizationGUID represent missing values with null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public System.Guid BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Alternate_Location")]
		[Unique.Lib.NPoco.Column("Alternate_Location")]
		public string AlternateLocation { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Room")]
		[Unique.Lib.NPoco.Column("Room")]
		public string Room { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Cage")]
		[Unique.Lib.NPoco.Column("Cage")]
		public string Cage { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Condition")]
		[Unique.Lib.NPoco.Column("Condition")]
		public string Condition { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Commodity_Code")]
		[Unique.Lib.NPoco.Column("Commodity_Code")]
		public string CommodityCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DoDAAC")]
		[Unique.Lib.NPoco.Column("DoDAAC")]
		public string DoDAAC { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Dra")]
		[Unique.Lib.NPoco.Column("Dra")]
		public string Dra { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Manufacturer")]
		[Unique.Lib.NPoco.Column("Radio_Manufacturer")]
		public string RadioManufacturer { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Model_Number")]
		[Unique.Lib.NPoco.Column("Radio_Model_Number")]
		public string RadioModelNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Model_Description")]
		[Unique.Lib.NPoco.Column("Radio_Model_Description")]
		public string RadioModelDescription { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Asset_Type")]
		[Unique.Lib.NPoco.Column("Asset_Type")]
		public string AssetType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_User_Name")]
		[Unique.Lib.NPoco.Column("Radio_User_Name")]
		public string RadioUserName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_User_Phone")]
		[Unique.Lib.NPoco.Column("Radio_User_Phone")]
		public string RadioUserPhone { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_User_Email")]
		[Unique.Lib.NPoco.Column("Radio_User_Email")]
		public string RadioUserEmail { get; set; }

		/// <summary>
		/// Nullable like RadioTypeGUID; IsMatch treats two nulls as equal and a null against any
		/// value as a difference.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Nullable<System.Guid> OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Memo")]
		[Unique.Lib.NPoco.Column("Radio_Memo")]
		public string RadioMemo { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Network")]
		[Unique.Lib.NPoco.Column("Radio_Network")]
		public string RadioNetwork { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Transmit")]
		[Unique.Lib.NPoco.Column("Radio_Transmit")]
		public string RadioTransmit { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Receive")]
		[Unique.Lib.NPoco.Column("Radio_Receive")]
		public string RadioReceive { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("PWCS_Equipment_Type")]
		[Unique.Lib.NPoco.Column("PWCS_Equipment_Type")]
		public string PWCSEquipmentType { get; set; }

		/// <summary>
		/// Stored as a string rather than a bool, so this class does not limit its values to a
		/// yes/no pair, and IsMatch compares it as text.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Trunk_Capable")]
		[Unique.Lib.NPoco.Column("Trunk_Capable")]
		public string TrunkCapable { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Classification_Code")]
		[Unique.Lib.NPoco.Column("Classification_Code")]
		public string ClassificationCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Vehicle")]
		[Unique.Lib.NPoco.Column("Radio_Vehicle")]
		public string RadioVehicle { get; set; }

		/// <summary>
		/// The five numbered Misc columns share one mapping: property RadioMiscN maps to column
		/// Radio_Misc_N, and the Fd and Fn members are named after the property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Radio_Misc_1")]
		[Unique.Lib.NPoco.Column("Radio_Misc_1")]
		public string RadioMisc1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Misc_2")]
		[Unique.Lib.NPoco.Column("Radio_Misc_2")]
		public string RadioMisc2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Misc_3")]
		[Unique.Lib.NPoco.Column("Radio_Misc_3")]
		public string RadioMisc3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Misc_4")]
		[Unique.Lib.NPoco.Column("Radio_Misc_4")]
		public string RadioMisc4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Radio_Misc_5")]
		[Unique.Lib.NPoco.Column("Radio_Misc_5")]
		public string RadioMisc5 { get; set; }


		/// <summary>
		/// A shallow copy through MemberwiseClone. Because every property is a string, a Guid or a
		/// Nullable&lt;Guid&gt;, the copy and the original never share anything that can be changed
		/// in place.
		/// </summary>
		public DTOBasic Copy()
		{
			 return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Column names as compile-time constants for places that need a constant, such as attribute
	/// arguments. C# inlines const values into every assembly that reads them, so a change here
	/// reaches other assemblies only after they are recompiled.
	/// </summary>
	public class SchemaDef
	{
		public const  string TableOrViewName = "LandRadio";

		public const  string FdGUID = "GUID";

		public const  string FdRadioSerialNumber = "Radio_Serial_Number";

		public const  string FdRadioPartNumber = "Radio_Part_Number";

		public const  string FdRadioFrequency = "Radio_Frequency";

		/// <summary>
		/// The GUID-suffixed columns, RadioTypeGUID, BuildingGUID and OrganizationGUID, are spelled
		/// without underscores, unlike the other multi-word columns, so a column name cannot be
		/// derived by inserting underscores into the property name.
		/// </summary>
		public const  string FdRadioTypeGUID = "RadioTypeGUID";

		public const  string FdBuildingGUID = "BuildingGUID";

		public const  string FdAlternateLocation = "Alternate_Location";

		public const  string FdRoom = "Room";

		public const  string FdCage = "Cage";

		public const  string FdCondition = "Condition";

		public const  string FdCommodityCode = "Commodity_Code";

		public const  string FdDoDAAC = "DoDAAC";

		public const  string FdDra = "Dra";

		public const  string FdRadioManufacturer = "Radio_Manufacturer";

		public const  string FdRadioModelNumber = "Radio_Model_Number";

		public const  string FdRadioModelDescription = "Radio_Model_Description";

		public const  string FdAssetType = "Asset_Type";

		public const  string FdRadioUserName = "Radio_User_Name";

		public const  string FdRadioUserPhone = "Radio_User_Phone";

		public const  string FdRadioUserEmail = "Radio_User_Email";

		public const  string FdOrganizationGUID = "OrganizationGUID";

		public const  string FdRadioMemo = "Radio_Memo";

		public const  string FdRadioNetwork = "Radio_Network";

		public const  string FdRadioTransmit = "Radio_Transmit";

		public const  string FdRadioReceive = "Radio_Receive";

		public const  string FdPWCSEquipmentType = "PWCS_Equipment_Type";

		public const  string FdTrunkCapable = "Trunk_Capable";

		public const  string FdClassificationCode = "Classification_Code";

		public const  string FdRadioVehicle = "Radio_Vehicle";

		public const  string FdRadioMisc1 = "Radio_Misc_1";

		public const  string FdRadioMisc2 = "Radio_Misc_2";

		public const  string FdRadioMisc3 = "Radio_Misc_3";

		public const  string FdRadioMisc4 = "Radio_Misc_4";

		public const  string FdRadioMisc5 = "Radio_Misc_5";

	}
	/// <summary>
	/// The run-time counterpart of SchemaDef, passed as the second type argument to
	/// InstanceTableQuery in Query.GetHelper. Each Fn method returns one column name; with
	/// includeTableName true it prefixes the table, so FnRoom(true) gives "LandRadio.Room", which
	/// keeps the column unambiguous when several tables appear in one statement.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// The same text as SchemaDef.TableOrViewName and as the table used in every Fn prefix
		/// below; all three must change together.
		/// </summary>
		public string TableOrViewName()
		{
			return "LandRadio";
		}

		/// <summary>
		/// The pattern repeated by every Fn method: build the bare name, prepend the table and a
		/// dot only when asked, and return the result. No quoting is added, so the result is used
		/// as it is.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string localName = "GUID";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioSerialNumber(bool includeTableName = false)
		{
			string localName = "Radio_Serial_Number";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioPartNumber(bool includeTableName = false)
		{
			string localName = "Radio_Part_Number";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioFrequency(bool includeTableName = false)
		{
			string localName = "Radio_Frequency";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioTypeGUID(bool includeTableName = false)
		{
			string localName = "RadioTypeGUID";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnBuildingGUID(bool includeTableName = false)
		{
			string localName = "BuildingGUID";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnAlternateLocation(bool includeTableName = false)
		{
			string localName = "Alternate_Location";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		/// <summary>
		/// FnRoom() and FnRoom(false) both return "Room", because the optional parameter defaults
		/// to false.
		/// </summary>
		public string FnRoom(bool includeTableName = false)
		{
			string localName = "Room";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnCage(bool includeTableName = false)
		{
			string localName = "Cage";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnCondition(bool includeTableName = false)
		{
			string localName = "Condition";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnCommodityCode(bool includeTableName = false)
		{
			string localName = "Commodity_Code";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnDoDAAC(bool includeTableName = false)
		{
			string localName = "DoDAAC";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnDra(bool includeTableName = false)
		{
			string localName = "Dra";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioManufacturer(bool includeTableName = false)
		{
			string localName = "Radio_Manufacturer";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioModelNumber(bool includeTableName = false)
		{
			string localName = "Radio_Model_Number";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioModelDescription(bool includeTableName = false)
		{
			string localName = "Radio_Model_Description";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnAssetType(bool includeTableName = false)
		{
			string localName = "Asset_Type";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioUserName(bool includeTableName = false)
		{
			string localName = "Radio_User_Name";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioUserPhone(bool includeTableName = false)
		{
			string localName = "Radio_User_Phone";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioUserEmail(bool includeTableName = false)
		{
			string localName = "Radio_User_Email";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string localName = "OrganizationGUID";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioMemo(bool includeTableName = false)
		{
			string localName = "Radio_Memo";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioNetwork(bool includeTableName = false)
		{
			string localName = "Radio_Network";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioTransmit(bool includeTableName = false)
		{
			string localName = "Radio_Transmit";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioReceive(bool includeTableName = false)
		{
			string localName = "Radio_Receive";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnPWCSEquipmentType(bool includeTableName = false)
		{
			string localName = "PWCS_Equipment_Type";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnTrunkCapable(bool includeTableName = false)
		{
			string localName = "Trunk_Capable";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnClassificationCode(bool includeTableName = false)
		{
			string localName = "Classification_Code";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioVehicle(bool includeTableName = false)
		{
			string localName = "Radio_Vehicle";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioMisc1(bool includeTableName = false)
		{
			string localName = "Radio_Misc_1";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioMisc2(bool includeTableName = false)
		{
			string localName = "Radio_Misc_2";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioMisc3(bool includeTableName = false)
		{
			string localName = "Radio_Misc_3";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		public string FnRadioMisc4(bool includeTableName = false)
		{
			string localName = "Radio_Misc_4";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

		/// <summary>
		/// The last Fn method, matching the last DTOBasic property. A new column needs its own
		/// method here, or callers of InstanceTableQuery cannot get its name from SchemaName.
		/// </summary>
		public string FnRadioMisc5(bool includeTableName = false)
		{
			string localName = "Radio_Misc_5";
			if (includeTableName)
			{
				localName = "LandRadio" + "."+ localName;
			}
			return localName;
		}

	}
	/// <summary>
	/// Value equality for LandRadio rows. DTOBasic does not override Equals, so comparing contents
	/// has to go through IsMatch.
	/// </summary>
	public class Compare
	{
		/// <summary>
		/// Compares the properties in declaration order and returns false at the first mismatch.
		/// Neither argument is checked for null, so a null for either one throws
		/// NullReferenceException. For example, two rows that are alike except Room "101" against
		/// "102" pass the seven checks from GUID through AlternateLocation and return false at the
		/// Room check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if ( first.GUID != second.GUID)
			{
				return false;
			}
			else if ( first.RadioSerialNumber != second.RadioSerialNumber)
			{
				return false;
			}
			else if ( first.RadioPartNumber != second.RadioPartNumber)
			{
				return false;
			}
			else if ( first.RadioFrequency != second.RadioFrequency)
			{
				return false;
			}
			else if ( first.RadioTypeGUID != second.RadioTypeGUID)
			{
				return false;
			}
			else if ( first.BuildingGUID != second.BuildingGUID)
			{
				return false;
			}
			else if ( first.AlternateLocation != second.AlternateLocation)
			{
				return false;
			}
			else if ( first.Room != second.Room)
			{
				return false;
			}
			else if ( first.Cage != second.Cage)
			{
				return false;
			}
			else if ( first.Condition != second.Condition)
			{
				return false;
			}
			else if ( first.CommodityCode != second.CommodityCode)
			{
				return false;
			}
			else if ( first.DoDAAC != second.DoDAAC)
			{
				return false;
			}
			else if ( first.Dra != second.Dra)
			{
				return false;
			}
			else if ( first.RadioManufacturer != second.RadioManufacturer)
			{
				return false;
			}
			else if ( first.RadioModelNumber != second.RadioModelNumber)
			{
				return false;
			}
			else if ( first.RadioModelDescription != second.RadioModelDescription)
			{
				return false;
			}
			else if ( first.AssetType != second.AssetType)
			{
				return false;
			}
			else if ( first.RadioUserName != second.RadioUserName)
			{
				return false;
			}
			else if ( first.RadioUserPhone != second.RadioUserPhone)
			{
				return false;
			}
			else if ( first.RadioUserEmail != second.RadioUserEmail)
			{
				return false;
			}
			else if ( first.OrganizationGUID != second.OrganizationGUID)
			{
				return false;
			}
			else if ( first.RadioMemo != second.RadioMemo)
			{
				return false;
			}
			else if ( first.RadioNetwork != second.RadioNetwork)
			{
				return false;
			}
			else if ( first.RadioTransmit != second.RadioTransmit)
			{
				return false;
			}
			else if ( first.RadioReceive != second.RadioReceive)
			{
				return false;
			}
			else if ( first.PWCSEquipmentType != second.PWCSEquipmentType)
			{
				return false;
			}
			else if ( first.TrunkCapable != second.TrunkCapable)
			{
				return false;
			}
			else if ( first.ClassificationCode != second.ClassificationCode)
			{
				return false;
			}
			else if ( first.RadioVehicle != second.RadioVehicle)
			{
				return false;
			}
			else if ( first.RadioMisc1 != second.RadioMisc1)
			{
				return false;
			}
			else if ( first.RadioMisc2 != second.RadioMisc2)
			{
				return false;
			}
			else if ( first.RadioMisc3 != second.RadioMisc3)
			{
				return false;
			}
			else if ( first.RadioMisc4 != second.RadioMisc4)
			{
				return false;
			}
			else if ( first.RadioMisc5 != second.RadioMisc5)
			{
				return false;
			}
			else
			{
				// Reached only when all thirty-four properties match. A property added to DTOBasic
				// but not checked above is silently ignored by this method.
				return true;
			}
		}
	}
	
	/// <summary>
	/// Derives from CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper.
	/// </summary>
	public class Query: CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new InstanceTableQuery is created on each call, so no helper state is shared
			// between callers through this method.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
