#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchPortCaptureDetail
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchPortCaptureDetail'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchPortCaptureDetail")]
	[TableName("SwitchPortCaptureDetail")]
	[Unique.Lib.NPoco.PrimaryKey("Port_Name,SwitchPortCaptureMainGUID")]
	[ExplicitColumns]	
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		///	Gets or sets the value of the column 'GUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchPortCaptureMainGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("SwitchPortCaptureMainGUID")]
		[Unique.Lib.NPoco.Column("SwitchPortCaptureMainGUID")]
		public System.Guid SwitchPortCaptureMainGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Port_Name' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		[Unique.Lib.NPoco.Column("Port_Name")]
		public string PortName { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Card_Name' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Card_Name")]
		[Unique.Lib.NPoco.Column("Card_Name")]
		public string CardName { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Assigned_Directory_Number' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Assigned_Directory_Number")]
		[Unique.Lib.NPoco.Column("Assigned_Directory_Number")]
		public string AssignedDirectoryNumber { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Start_Option' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Start_Option")]
		[Unique.Lib.NPoco.Column("Start_Option")]
		public string StartOption { get; set; }


		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Every field here is a Guid or a string, so
		/// setting a property on the copy leaves the source row unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// Returns true only when every mapped column is equal, including GUID, even though the key
		/// is Port_Name plus SwitchPortCaptureMainGUID. Two rows with the same key but different
		/// GUID values therefore do not match.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.GUID != second.GUID) return false;	
			if (first.SwitchPortCaptureMainGUID != second.SwitchPortCaptureMainGUID) return false;	
			// String columns compare ordinally and case-sensitively, so "A1" and "a1" differ. Two
			// null strings count as equal.
			if (first.PortName != second.PortName) return false;	
			if (first.CardName != second.CardName) return false;	
			if (first.AssignedDirectoryNumber != second.AssignedDirectoryNumber) return false;	
			if (first.StartOption != second.StartOption) return false;
			return true;
		}
	}	
		
	/// <summary>
	///	A helper class for querying the table.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on every call. Nothing is cached or shared between callers.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	
}

#pragma warning restore 1591
