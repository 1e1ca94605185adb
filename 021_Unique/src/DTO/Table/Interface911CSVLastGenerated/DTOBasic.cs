/*
 * Holds one Interface911CSVLastGenerated row: a GUID key, links to an Interface911 record and a
 * directory line, a function code and twenty CSV text columns. Both attribute sets map each
 * property to the same column name, and Compare.IsMatch checks every property listed here.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.Interface911CSVLastGenerated
{
	[Serializable]
	[TableOrView("Interface911CSVLastGenerated")]
	[NPoco.TableName("Interface911CSVLastGenerated")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// The primary key. IsMatch compares it too, so two rows with identical content but
		/// different GUIDs do not match.
		/// </summary>
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }


		[Column("Interface911GUID")]
		[NPoco.Column("Interface911GUID")]
		public System.Guid Interface911GUID { get; set; }


		[Column("DirectoryLineGUID")]
		[NPoco.Column("DirectoryLineGUID")]
		public System.Guid DirectoryLineGUID { get; set; }


		/// <summary>
		/// Property names drop the column's underscore: FunctionCode maps to Function_Code, and
		/// CSV01 maps to CSV_01.
		/// </summary>
		[Column("Function_Code")]
		[NPoco.Column("Function_Code")]
		public string FunctionCode { get; set; }


		/// <summary>
		/// The CSV columns use two-digit numbers, CSV_01 to CSV_20. A column added here without a
		/// check in Compare.IsMatch would be ignored when rows are compared.
		/// </summary>
		[Column("CSV_01")]
		[NPoco.Column("CSV_01")]
		public string CSV01 { get; set; }


		[Column("CSV_02")]
		[NPoco.Column("CSV_02")]
		public string CSV02 { get; set; }


		[Column("CSV_03")]
		[NPoco.Column("CSV_03")]
		public string CSV03 { get; set; }


		[Column("CSV_04")]
		[NPoco.Column("CSV_04")]
		public string CSV04 { get; set; }


		[Column("CSV_05")]
		[NPoco.Column("CSV_05")]
		public string CSV05 { get; set; }


		[Column("CSV_06")]
		[NPoco.Column("CSV_06")]
		public string CSV06 { get; set; }


		[Column("CSV_07")]
		[NPoco.Column("CSV_07")]
		public string CSV07 { get; set; }


		[Column("CSV_08")]
		[NPoco.Column("CSV_08")]
		public string CSV08 { get; set; }


		[Column("CSV_09")]
		[NPoco.Column("CSV_09")]
		public string CSV09 { get; set; }


		[Column("CSV_10")]
		[NPoco.Column("CSV_10")]
		public string CSV10 { get; set; }


		[Column("CSV_11")]
		[NPoco.Column("CSV_11")]
		public string CSV11 { get; set; }


		[Column("CSV_12")]
		[NPoco.Column("CSV_12")]
		public string CSV12 { get; set; }


		[Column("CSV_13")]
		[NPoco.Column("CSV_13")]
		public string CSV13 { get; set; }


		[Column("CSV_14")]
		[NPoco.Column("CSV_14")]
		public string CSV14 { get; set; }


		[Column("CSV_15")]
		[NPoco.Column("CSV_15")]
		public string CSV15 { get; set; }


		[Column("CSV_16")]
		[NPoco.Column("CSV_16")]
		public string CSV16 { get; set; }


		[Column("CSV_17")]
		[NPoco.Column("CSV_17")]
		public string CSV17 { get; set; }


		[Column("CSV_18")]
		[NPoco.Column("CSV_18")]
		public string CSV18 { get; set; }


		[Column("CSV_19")]
		[NPoco.Column("CSV_19")]
		public string CSV19 { get; set; }


		[Column("CSV_20")]
		[NPoco.Column("CSV_20")]
		public string CSV20 { get; set; }
		
		/// <summary>
		/// Shallow copy: the copy holds the same string instances, but strings cannot change in
		/// place, so setting a property on the copy leaves the original as it was.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}
