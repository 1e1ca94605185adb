/*
 * Maps one row of the BuildingTerminalConnectionPathHelper view onto a serializable object. Each
 * property carries a reflection Column attribute and an NPoco Column attribute that name the same
 * view column, and ExplicitColumns on the class limits NPoco to those attributed properties. The
 * Query class in this namespace builds on CommonQuery over this type. SchemaDef and SchemaName
 * repeat the same column names as strings, so renaming a column means changing all three files.
 */
using System;
using CoreBase = Unique.CoreBase;
using UtilBase = Unique.UtilityBase;
using Ut = Unique.Utilities;
using U = Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.View.BuildingTerminalConnectionPathHelper
{
	//T210_View_BuildingTerminalConnectionPathHelper_DTO_DTO_DTOBasic_Summ#Summary: This DTO file was generated for `WelbeNex.BuildingTerminalConnectionPathHelper` view (transalted into C# classt) to handle its records.  ##
	[Serializable]
	[Ut.DTO.Reflection.TableOrView("BuildingTerminalConnectionPathHelper")]
	[NPoco.TableName("BuildingTerminalConnectionPathHelper")]
	[NPoco.ExplicitColumns]
	public partial class DTOBasic : CoreBase.DTO.IDTOBase
	{
		[Ut.DTO.Reflection.Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid? GUID { get; set;}

		/// <summary>
		/// BuildingGUID is the only Guid here that cannot be null, so a newly constructed instance
		/// holds Guid.Empty in it until a value is set.
		/// </summary>
		[Ut.DTO.Reflection.Column("BuildingGUID")]
		[NPoco.Column("BuildingGUID")]
		public Guid BuildingGUID { get; set;}

		[Ut.DTO.Reflection.Column("TerminalGUID")]
		[NPoco.Column("TerminalGUID")]
		public Guid? TerminalGUID { get; set;}

		[Ut.DTO.Reflection.Column("ConnectionGroupGUID")]
		[NPoco.Column("ConnectionGroupGUID")]
		public Guid? ConnectionGroupGUID { get; set;}

		[Ut.DTO.Reflection.Column("ConnectionPathGUID")]
		[NPoco.Column("ConnectionPathGUID")]
		public Guid? ConnectionPathGUID { get; set;}

		[Ut.DTO.Reflection.Column("Site")]
		[NPoco.Column("Site")]
		public string Site { get; set;}

		/// <summary>
		/// Property names drop the underscores that the column names keep; SchemaDef, SchemaName
		/// and both attributes use the column form Building_Name, not BuildingName.
		/// </summary>
		[Ut.DTO.Reflection.Column("Building_Name")]
		[NPoco.Column("Building_Name")]
		public string BuildingName { get; set;}

		[Ut.DTO.Reflection.Column("Building_Type")]
		[NPoco.Column("Building_Type")]
		public string BuildingType { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_Name")]
		[NPoco.Column("Terminal_Name")]
		public string TerminalName { get; set;}

		[Ut.DTO.Reflection.Column("Terminal_Type")]
		[NPoco.Column("Terminal_Type")]
		public string TerminalType { get; set;}

		[Ut.DTO.Reflection.Column("Connection_Name")]
		[NPoco.Column("Connection_Name")]
		public string ConnectionName { get; set;}

		[Ut.DTO.Reflection.Column("Connection_Type")]
		[NPoco.Column("Connection_Type")]
		public string ConnectionType { get; set;}

		/// <summary>
		/// Nullable, so a row with no path number leaves this null rather than 0.
		/// </summary>
		[Ut.DTO.Reflection.Column("Path_Number")]
		[NPoco.Column("Path_Number")]
		public int? PathNumber { get; set;}

		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property here is a Guid, an int or a
		/// string, so changing a property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
	}
}
