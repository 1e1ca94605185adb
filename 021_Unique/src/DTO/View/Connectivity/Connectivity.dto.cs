/*
 * Supplies the column names of the Connectivity view in two forms. SchemaDef holds them as
 * compile-time constants, which can be used wherever C# requires a constant value, such as
 * attribute arguments and switch labels. SchemaName returns the same strings from instance
 * methods, optionally prefixed with the view name. Nothing is stored between calls, so the methods
 * can be used in any order. Each name is typed once in each class, so renaming a column means
 * editing both the constant and the matching method, or the two will disagree.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.Connectivity
{
	/// <summary>
	/// Const values are copied into calling code when it compiles, so a changed string here reaches
	/// other assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The Fd constants that follow are bare column names; none carries the view prefix that
		/// SchemaName's methods can add.
		/// </summary>
		public const string TableOrViewName = "Connectivity";
		public const string FdGUID = "GUID";
		public const string FdAssignmentGUID = "AssignmentGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdCrossNetworkGUID = "CrossNetworkGUID";
		public const string FdNetworkDeviceGUID = "NetworkDeviceGUID";
		public const string FdNetworkDevicePortGUID = "NetworkDevicePortGUID";
		public const string FdAlternateLocation = "Alternate_Location";
		public const string FdDirectoryBuildingName = "Directory_Building_Name";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdJack = "Jack";
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
		public const string FdDedicatedPlant = "Dedicated_Plant";
		public const string FdDedicatedPortGUID = "DedicatedPortGUID";
		public const string FdLatitude = "Latitude";
		public const string FdLongitude = "Longitude";
		public const string FdElevation = "Elevation";
		public const string FdConnectionSequence = "Connection_Sequence";
		public const string FdIncludeIn911 = "Include_In_911";
	}

	/// <summary>
	/// Every member is an instance method, so callers need an instance. No member reads or writes a
	/// field, so a single instance can be shared freely.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same literal that each Fn method uses as its prefix, but those methods type
		/// the prefix themselves instead of calling this one, so the two must be kept matching by
		/// hand.
		/// </summary>
		public String TableOrViewName()
		{
			return "Connectivity";
		}
		/// <summary>
		/// With the default false the bare column name is returned; with true the view name and a
		/// dot are joined in front. So FnGUID() gives "GUID" and FnGUID(true) gives
		/// "Connectivity.GUID", with no quoting or bracketing added around either part.
		/// </summary>
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnAssignmentGUID( bool includeTableName = false )
		{
			var rs = "AssignmentGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnSiteGUID( bool includeTableName = false )
		{
			var rs = "SiteGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnBuildingGUID( bool includeTableName = false )
		{
			var rs = "BuildingGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnCrossNetworkGUID( bool includeTableName = false )
		{
			var rs = "CrossNetworkGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnNetworkDeviceGUID( bool includeTableName = false )
		{
			var rs = "NetworkDeviceGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnNetworkDevicePortGUID( bool includeTableName = false )
		{
			var rs = "NetworkDevicePortGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnAlternateLocation( bool includeTableName = false )
		{
			var rs = "Alternate_Location";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnDirectoryBuildingName( bool includeTableName = false )
		{
			var rs = "Directory_Building_Name";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnFloor( bool includeTableName = false )
		{
			var rs = "Floor";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnRoom( bool includeTableName = false )
		{
			var rs = "Room";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnJack( bool includeTableName = false )
		{
			var rs = "Jack";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		/// <summary>
		/// The three misc methods differ only in the trailing digit: FnConnectivityMisc2(true)
		/// returns "Connectivity.Connectivity_Misc_2", so the word appears twice.
		/// </summary>
		public String FnConnectivityMisc1( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_1";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnConnectivityMisc2( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_2";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnConnectivityMisc3( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_3";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnDedicatedPlant( bool includeTableName = false )
		{
			var rs = "Dedicated_Plant";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		/// <summary>
		/// The literals mix styles, some with underscores and some without, such as Dedicated_Plant
		/// beside DedicatedPortGUID; each is returned exactly as written.
		/// </summary>
		public String FnDedicatedPortGUID( bool includeTableName = false )
		{
			var rs = "DedicatedPortGUID";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnLatitude( bool includeTableName = false )
		{
			var rs = "Latitude";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnLongitude( bool includeTableName = false )
		{
			var rs = "Longitude";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnElevation( bool includeTableName = false )
		{
			var rs = "Elevation";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		public String FnConnectionSequence( bool includeTableName = false )
		{
			var rs = "Connection_Sequence";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
		/// <summary>
		/// FnIncludeIn911(true) returns "Connectivity.Include_In_911", using the same prefix rule
		/// as every other method in the class.
		/// </summary>
		public String FnIncludeIn911( bool includeTableName = false )
		{
			var rs = "Include_In_911";
			if( includeTableName ) rs = "Connectivity." + rs;
			return rs;
		}
	}
}
