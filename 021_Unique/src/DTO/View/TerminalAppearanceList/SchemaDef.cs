namespace Unique.DTO.View.TerminalAppearanceList
{
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.DTO;
	using static Unique.Utilities.Extensions;
	using Unique.Lib.NPoco;
	using Unique.Utilities;
	using Unique.Utilities.DTO;
	using Unique.Utilities.DTO.Reflection;
	using System.ComponentModel.DataAnnotations;

	/// <summary>
	///     Schema Indentifier Definition
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		///     The TableOrViewName is used as TableOrViewAttribute TableOrViewName.
		/// </summary>
		public const string TableOrViewName = "TerminalAppearanceList";

		/// <summary>
		///     The FdGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		///     The FdConnectionGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdConnectionGUID = "ConnectionGUID";

		/// <summary>
		///     The FdConnectionPathGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdConnectionPathGUID = "ConnectionPathGUID";

		/// <summary>
		///     The FdBuildingGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdBuildingGUID = "BuildingGUID";

		/// <summary>
		///     The FdBuildingName is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdBuildingName = "Building_Name";

		/// <summary>
		///     The FdTerminalGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdTerminalGUID = "TerminalGUID";

		/// <summary>
		///     The FdConnectionName is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdConnectionName = "Connection_Name";

		/// <summary>
		///     The FdPathNumber is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdPathNumber = "Path_Number";

		/// <summary>
		///     The FdItemNumberorName is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdItemNumberorName = "Item_Number_or_Name";

		/// <summary>
		///     The FdPort is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdPort = "Port";

		/// <summary>
		///     The FdConnected is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdConnected = "Connected";

		/// <summary>
		///     The FdBindingPost is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdBindingPost = "Binding_Post";

		/// <summary>
		///     The FdFrameGUID is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdFrameGUID = "FrameGUID";

		/// <summary>
		///     The FdRowNumber is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdRowNumber = "Row_Number";

		/// <summary>
		///     The FdBlockNumber is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdBlockNumber = "Block_Number";

		/// <summary>
		///     The FdPinNumber is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdPinNumber = "Pin_Number";

		/// <summary>
		///     The FdWorking is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdWorking = "Working";

		/// <summary>
		///     The FdReserved is used to identify which field we are
		///     referencing regardless of whether or not we are
		///     including the Table Name. 
		/// </summary>
		public const string FdReserved = "Reserved";
	}
}
