/*
 * Defines table and column name constants for ten terminal classes: Terminal, TerminalType, the
 * connection, frame and row-block-pin classes, and the list and usage classes that combine their
 * columns. Each class has a TableName constant, a nested Field class of string constants and a
 * static readonly Fields array built from them, created once per class and shared by all readers.
 * The list and usage classes repeat base columns and add BuildingGUID, names or other GUIDs, so
 * many column names recur with identical values. Spellings differ in places, such as FrameGUID
 * against FrameGuid, and must be kept exactly.
 */
namespace Unique.Lib.Model.Constant
{
	public static class Terminal
	{
		public const string TableName = "Terminal";
		/// <summary>
		/// Thirty columns in declaration order: twelve named columns, the seventeen numbered
		/// Terminal_Misc columns, and Notes last. Adding an eighteenth misc column takes both a new
		/// constant and a new entry here.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.BuildingGUID, Field.Sort, Field.Terminal_Name, Field.Terminal_ID, Field.TerminalTypeGUID, Field.Terminal_Description, Field.Floor, Field.Room, Field.Latitude, Field.Longitude, Field.Elevation, Field.Terminal_Misc_1, Field.Terminal_Misc_2, Field.Terminal_Misc_3, Field.Terminal_Misc_4, Field.Terminal_Misc_5, Field.Terminal_Misc_6, Field.Terminal_Misc_7, Field.Terminal_Misc_8, Field.Terminal_Misc_9, Field.Terminal_Misc_10, Field.Terminal_Misc_11, Field.Terminal_Misc_12, Field.Terminal_Misc_13, Field.Terminal_Misc_14, Field.Terminal_Misc_15, Field.Terminal_Misc_16, Field.Terminal_Misc_17, Field.Notes };
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// BuildingGUID recurs with this same value in TerminalAppearanceList,
			/// TerminalAppearanceUsage, TerminalConnectionList, TerminalFrameList and
			/// TerminalFrameUsage.
			/// </summary>
			public const string BuildingGUID = "BuildingGUID";
			public const string Sort = "Sort";
			public const string Terminal_Name = "Terminal_Name";
			public const string Terminal_ID = "Terminal_ID";
			/// <summary>
			/// Named after the TerminalType class defined at the end of this file, whose own key
			/// column is GUID.
			/// </summary>
			public const string TerminalTypeGUID = "TerminalTypeGUID";
			public const string Terminal_Description = "Terminal_Description";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Latitude = "Latitude";
			public const string Longitude = "Longitude";
			public const string Elevation = "Elevation";
			public const string Terminal_Misc_1 = "Terminal_Misc_1";
			public const string Terminal_Misc_2 = "Terminal_Misc_2";
			public const string Terminal_Misc_3 = "Terminal_Misc_3";
			public const string Terminal_Misc_4 = "Terminal_Misc_4";
			public const string Terminal_Misc_5 = "Terminal_Misc_5";
			public const string Terminal_Misc_6 = "Terminal_Misc_6";
			public const string Terminal_Misc_7 = "Terminal_Misc_7";
			public const string Terminal_Misc_8 = "Terminal_Misc_8";
			public const string Terminal_Misc_9 = "Terminal_Misc_9";
			public const string Terminal_Misc_10 = "Terminal_Misc_10";
			public const string Terminal_Misc_11 = "Terminal_Misc_11";
			public const string Terminal_Misc_12 = "Terminal_Misc_12";
			public const string Terminal_Misc_13 = "Terminal_Misc_13";
			public const string Terminal_Misc_14 = "Terminal_Misc_14";
			public const string Terminal_Misc_15 = "Terminal_Misc_15";
			public const string Terminal_Misc_16 = "Terminal_Misc_16";
			public const string Terminal_Misc_17 = "Terminal_Misc_17";
			public const string Notes = "Notes";
		}
	}

	public static class TerminalAppearanceList
	{
		public const string TableName = "TerminalAppearanceList";
		/// <summary>
		/// Eighteen columns. Compared with TerminalAppearanceUsage, this class adds
		/// Item_Number_or_Name, Port and Connected, and lacks Frame_Name and CrossConnectGUID.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.ConnectionGUID, Field.ConnectionPathGUID, Field.BuildingGUID, Field.Building_Name, Field.TerminalGUID, Field.Connection_Name, Field.Path_Number, Field.Item_Number_or_Name, Field.Port, Field.Connected, Field.Binding_Post, Field.FrameGUID, Field.Row_Number, Field.Block_Number, Field.Pin_Number, Field.Working, Field.Reserved };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string ConnectionPathGUID = "ConnectionPathGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string Building_Name = "Building_Name";
			public const string TerminalGUID = "TerminalGUID";
			public const string Connection_Name = "Connection_Name";
			public const string Path_Number = "Path_Number";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Port = "Port";
			public const string Connected = "Connected";
			public const string Binding_Post = "Binding_Post";
			/// <summary>
			/// Value FrameGUID in upper case; TerminalAppearanceUsage spells its column FrameGuid,
			/// so the two constants are not interchangeable in case-sensitive lookups.
			/// </summary>
			public const string FrameGUID = "FrameGUID";
			public const string Row_Number = "Row_Number";
			public const string Block_Number = "Block_Number";
			public const string Pin_Number = "Pin_Number";
			public const string Working = "Working";
			public const string Reserved = "Reserved";
		}
	}

	public static class TerminalAppearanceUsage
	{
		public const string TableName = "TerminalAppearanceUsage";
		/// <summary>
		/// Seventeen columns in declaration order; CrossConnectGUID appears in no other class in
		/// this file.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.ConnectionGUID, Field.ConnectionPathGUID, Field.BuildingGUID, Field.Building_Name, Field.TerminalGUID, Field.Connection_Name, Field.Path_Number, Field.Binding_Post, Field.FrameGuid, Field.Frame_Name, Field.Row_Number, Field.Block_Number, Field.Pin_Number, Field.CrossConnectGUID, Field.Working, Field.Reserved };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string ConnectionPathGUID = "ConnectionPathGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string Building_Name = "Building_Name";
			public const string TerminalGUID = "TerminalGUID";
			public const string Connection_Name = "Connection_Name";
			public const string Path_Number = "Path_Number";
			public const string Binding_Post = "Binding_Post";
			/// <summary>
			/// Mixed-case FrameGuid, unlike the FrameGUID used by TerminalAppearanceList,
			/// TerminalFrameUsage and TerminalRowBlockPin.
			/// </summary>
			public const string FrameGuid = "FrameGuid";
			public const string Frame_Name = "Frame_Name";
			public const string Row_Number = "Row_Number";
			public const string Block_Number = "Block_Number";
			public const string Pin_Number = "Pin_Number";
			public const string CrossConnectGUID = "CrossConnectGUID";
			public const string Working = "Working";
			public const string Reserved = "Reserved";
		}
	}

	public static class TerminalConnection
	{
		public const string TableName = "TerminalConnection";
		/// <summary>
		/// Eight columns. Unlike TerminalConnectionList, this class holds ConnectionGroupGUID
		/// instead of ConnectionGUID, has no BuildingGUID, and puts Sort after the two GUID
		/// columns.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.TerminalGUID, Field.ConnectionGroupGUID, Field.Sort, Field.Distance_In_Feet, Field.Wire_Gauge, Field.Home_Termination, Field.Terminal_Connection_Description };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string TerminalGUID = "TerminalGUID";
			public const string ConnectionGroupGUID = "ConnectionGroupGUID";
			public const string Sort = "Sort";
			/// <summary>
			/// Distance_In_Feet, Wire_Gauge, Home_Termination and Terminal_Connection_Description
			/// are repeated word for word in TerminalConnectionList.
			/// </summary>
			public const string Distance_In_Feet = "Distance_In_Feet";
			public const string Wire_Gauge = "Wire_Gauge";
			public const string Home_Termination = "Home_Termination";
			public const string Terminal_Connection_Description = "Terminal_Connection_Description";
		}
	}

	public static class TerminalConnectionList
	{
		public const string TableName = "TerminalConnectionList";
		/// <summary>
		/// Nine columns in a different order from TerminalConnection, with BuildingGUID and Sort
		/// ahead of TerminalGUID. Code that reads by position in Fields must use this class's own
		/// array.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.BuildingGUID, Field.Sort, Field.TerminalGUID, Field.ConnectionGUID, Field.Distance_In_Feet, Field.Wire_Gauge, Field.Home_Termination, Field.Terminal_Connection_Description };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string Sort = "Sort";
			public const string TerminalGUID = "TerminalGUID";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string Distance_In_Feet = "Distance_In_Feet";
			public const string Wire_Gauge = "Wire_Gauge";
			public const string Home_Termination = "Home_Termination";
			public const string Terminal_Connection_Description = "Terminal_Connection_Description";
		}
	}

	public static class TerminalFrame
	{
		public const string TableName = "TerminalFrame";
		/// <summary>
		/// Three columns; TerminalFrameList adds BuildingGUID and places Frame_Name second, ahead
		/// of the GUID columns.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.TerminalGUID, Field.Frame_Name };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string TerminalGUID = "TerminalGUID";
			public const string Frame_Name = "Frame_Name";
		}
	}

	public static class TerminalFrameList
	{
		public const string TableName = "TerminalFrameList";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Frame_Name, Field.BuildingGUID, Field.TerminalGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Frame_Name = "Frame_Name";
			public const string BuildingGUID = "BuildingGUID";
			public const string TerminalGUID = "TerminalGUID";
		}
	}

	public static class TerminalFrameUsage
	{
		public const string TableName = "TerminalFrameUsage";
		/// <summary>
		/// Seventeen columns. The first seven match the leading columns of TerminalRowBlockPin;
		/// then come the connection details and Notes, and TerminalGUID, ConnectionGUID and
		/// BuildingGUID last. Notes is fourteenth here but last in TerminalRowBlockPin, so
		/// positions do not carry over between the two arrays.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.FrameGUID, Field.Row_Number, Field.Block_Number, Field.Start_Pin_Number, Field.End_Pin_Number, Field.Reserved, Field.Connection_Name, Field.Starting_Path, Field.Ending_Path, Field.Starting_Pin_In_Connection, Field.Ending_Pin_In_Connection, Field.Pins_Used_In_Connection, Field.Notes, Field.TerminalGUID, Field.ConnectionGUID, Field.BuildingGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string FrameGUID = "FrameGUID";
			public const string Row_Number = "Row_Number";
			public const string Block_Number = "Block_Number";
			public const string Start_Pin_Number = "Start_Pin_Number";
			public const string End_Pin_Number = "End_Pin_Number";
			public const string Reserved = "Reserved";
			public const string Connection_Name = "Connection_Name";
			public const string Starting_Path = "Starting_Path";
			public const string Ending_Path = "Ending_Path";
			public const string Starting_Pin_In_Connection = "Starting_Pin_In_Connection";
			public const string Ending_Pin_In_Connection = "Ending_Pin_In_Connection";
			public const string Pins_Used_In_Connection = "Pins_Used_In_Connection";
			public const string Notes = "Notes";
			public const string TerminalGUID = "TerminalGUID";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string BuildingGUID = "BuildingGUID";
		}
	}

	public static class TerminalRowBlockPin
	{
		public const string TableName = "TerminalRowBlockPin";
		/// <summary>
		/// Eight columns, every one of which appears with the same value in TerminalFrameUsage.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.FrameGUID, Field.Row_Number, Field.Block_Number, Field.Start_Pin_Number, Field.End_Pin_Number, Field.Reserved, Field.Notes };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string FrameGUID = "FrameGUID";
			public const string Row_Number = "Row_Number";
			public const string Block_Number = "Block_Number";
			public const string Start_Pin_Number = "Start_Pin_Number";
			public const string End_Pin_Number = "End_Pin_Number";
			public const string Reserved = "Reserved";
			public const string Notes = "Notes";
		}
	}

	public static class TerminalType
	{
		public const string TableName = "TerminalType";
		/// <summary>
		/// Two columns; Terminal_Type has an underscore that the class name and TableName lack.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Terminal_Type };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Terminal_Type = "Terminal_Type";
		}
	}
}
