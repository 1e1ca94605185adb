/*
 * Maps one row of the BuildingTerminalConnectionPathRange view onto a serializable object. Its
 * columns match the path helper view, except that one path number is replaced by a start and an
 * end path number. Each property has a reflection Column attribute and an NPoco Column attribute
 * naming the same column, and ExplicitColumns keeps NPoco to those properties. Query in this
 * namespace wraps CommonQuery over this type, and SchemaDef and SchemaName carry the column names
 * as strings.
 */
using System;
using CoreBase = Unique.CoreBase;
using UtilBase = Unique.UtilityBase;
using Ut = Unique.Utilities;
using U = Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.View.BuildingTerminalConnectionPathRange
{
	//T210_View_BuildingTerminalConnectionPathRange_DTO_DTO_DTOBasic_Summ#Summary: This DTO file was generated for `WelbeNex.BuildingTerminalConnectionPathRange` view (transalted into C# classt) to handle its records.  ##
	[Serializable]
	[Ut.DTO.Reflection.TableOrView("BuildingTerminalConnectionPathRange")]
	[NPoco.TableName("BuildingTerminalConnectionPathRange")]
	[NPoco.ExplicitColumns]
	public partial class DTOBasic : CoreBase.DTO.IDTOBase
	{
		[Ut.DTO.Reflection.Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid? GUID { get; set;}

		/// <summary>
		/// The only Guid property here that cannot be null, so an unset instance holds Guid.Empty,
		/// while the other Guid properties start as null.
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
		/// Property names drop the underscores of the column names; lookups through SchemaDef or
		/// SchemaName use Building_Name, not BuildingName.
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
		/// Start and end path numbers are separate nullable ints, so either bound may be null on
		/// its own; nothing in this class checks their order against each other.
		/// </summary>
		[Ut.DTO.Reflection.Column("Start_Path_Number")]
		[NPoco.Column("Start_Path_Number")]
		public int? StartPathNumber { get; set;}

		[Ut.DTO.Reflection.Column("End_Path_Number")]
		[NPoco.Column("End_Path_Number")]
		public int? EndPathNumber { get; set;}

		/// <summary>
		/// A shallow MemberwiseClone; because all properties are Guids, ints or strings, the copy
		/// can be changed without affecting the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
	}
}
