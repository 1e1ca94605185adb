/*
 * Maps one row of the Connectivity view to a plain object. The row links a GUID to optional
 * assignment, site, network, device and port identifiers, a required building GUID, location text,
 * coordinates, a connection sequence and two byte-valued columns. NPoco reads the Column
 * attributes and the reflection helper reads the DataReflectionColumn attributes, which name the
 * same columns. Copy returns a shallow clone that can be edited without changing the original.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.Connectivity
{
	/// <summary>
	/// ExplicitColumns makes NPoco map only the twenty-two attributed properties, so a property
	/// added without a Column attribute is ignored on read and write.
	/// </summary>
	[Serializable]
	[TableOrView("Connectivity")]
	[Unique.Lib.NPoco.TableName("Connectivity")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase ,GUIDField
	{

		#region Field Defined from Database 

		#region Define GUID
		[Column("GUID")]
		[DataReflectionColumn("GUID")]
		public System.Guid GUID { get; set; }
		#endregion

		#region Define AssignmentGUID
		[Column("AssignmentGUID")]
		[DataReflectionColumn("AssignmentGUID")]
		public Nullable<System.Guid> AssignmentGUID { get; set; }
		#endregion

		#region Define SiteGUID
		[Column("SiteGUID")]
		[DataReflectionColumn("SiteGUID")]
		public Nullable<System.Guid> SiteGUID { get; set; }
		#endregion

		#region Define BuildingGUID
		/// <summary>
		/// BuildingGUID is the only identifier besides GUID that is not nullable, so it always
		/// holds a value, while SiteGUID and the network identifiers may be empty.
		/// </summary>
		[Column("BuildingGUID")]
		[DataReflectionColumn("BuildingGUID")]
		public System.Guid BuildingGUID { get; set; }
		#endregion

		#region Define CrossNetworkGUID
		[Column("CrossNetworkGUID")]
		[DataReflectionColumn("CrossNetworkGUID")]
		public Nullable<System.Guid> CrossNetworkGUID { get; set; }
		#endregion

		#region Define NetworkDeviceGUID
		[Column("NetworkDeviceGUID")]
		[DataReflectionColumn("NetworkDeviceGUID")]
		public Nullable<System.Guid> NetworkDeviceGUID { get; set; }
		#endregion

		#region Define NetworkDevicePortGUID
		[Column("NetworkDevicePortGUID")]
		[DataReflectionColumn("NetworkDevicePortGUID")]
		public Nullable<System.Guid> NetworkDevicePortGUID { get; set; }
		#endregion

		#region Define AlternateLocation
		[Column("Alternate_Location")]
		[DataReflectionColumn("Alternate_Location")]
		public string AlternateLocation { get; set; }
		#endregion

		#region Define DirectoryBuildingName
		[Column("Directory_Building_Name")]
		[DataReflectionColumn("Directory_Building_Name")]
		public string DirectoryBuildingName { get; set; }
		#endregion

		#region Define Floor
		[Column("Floor")]
		[DataReflectionColumn("Floor")]
		public string Floor { get; set; }
		#endregion

		#region Define Room
		[Column("Room")]
		[DataReflectionColumn("Room")]
		public string Room { get; set; }
		#endregion

		#region Define Jack
		[Column("Jack")]
		[DataReflectionColumn("Jack")]
		public string Jack { get; set; }
		#endregion

		#region Define ConnectivityMisc1
		[Column("Connectivity_Misc_1")]
		[DataReflectionColumn("Connectivity_Misc_1")]
		public string ConnectivityMisc1 { get; set; }
		#endregion

		#region Define ConnectivityMisc2
		[Column("Connectivity_Misc_2")]
		[DataReflectionColumn("Connectivity_Misc_2")]
		public string ConnectivityMisc2 { get; set; }
		#endregion

		#region Define ConnectivityMisc3
		[Column("Connectivity_Misc_3")]
		[DataReflectionColumn("Connectivity_Misc_3")]
		public string ConnectivityMisc3 { get; set; }
		#endregion

		#region Define DedicatedPlant
		/// <summary>
		/// Non-nullable here as in ConnectionPathWithAssignment, but nullable in
		/// ConnectionPathAssignmentList under the same column name.
		/// </summary>
		[Column("Dedicated_Plant")]
		[DataReflectionColumn("Dedicated_Plant")]
		public byte DedicatedPlant { get; set; }
		#endregion

		#region Define DedicatedPortGUID
		[Column("DedicatedPortGUID")]
		[DataReflectionColumn("DedicatedPortGUID")]
		public Nullable<System.Guid> DedicatedPortGUID { get; set; }
		#endregion

		#region Define Latitude
		/// <summary>
		/// Latitude, Longitude and Elevation are nullable doubles, so a row can lack any of them
		/// independently. Lifted arithmetic on them yields null if either operand is null, for
		/// example 1.5 + null gives null.
		/// </summary>
		[Column("Latitude")]
		[DataReflectionColumn("Latitude")]
		public Nullable<double> Latitude { get; set; }
		#endregion

		#region Define Longitude
		[Column("Longitude")]
		[DataReflectionColumn("Longitude")]
		public Nullable<double> Longitude { get; set; }
		#endregion

		#region Define Elevation
		[Column("Elevation")]
		[DataReflectionColumn("Elevation")]
		public Nullable<double> Elevation { get; set; }
		#endregion

		#region Define ConnectionSequence
		/// <summary>
		/// A nullable int, and C# comparison operators return false when either side is null, so
		/// sorting or range tests on it need an explicit rule for empty values.
		/// </summary>
		[Column("Connection_Sequence")]
		[DataReflectionColumn("Connection_Sequence")]
		public Nullable<int> ConnectionSequence { get; set; }
		#endregion

		#region Define IncludeIn911
		/// <summary>
		/// Stored as a non-nullable byte rather than a bool, like Dedicated_Plant, so tests on it
		/// are numeric comparisons.
		/// </summary>
		[Column("Include_In_911")]
		[DataReflectionColumn("Include_In_911")]
		public byte IncludeIn911 { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // The clone copies strings by reference, which is harmless because strings are
            // immutable, and copies every Guid, double, int and byte by value, so no mutable state
            // is shared.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
