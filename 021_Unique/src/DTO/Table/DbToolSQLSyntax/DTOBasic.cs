/*
 * Maps one DbToolSQLSyntax row, keyed by GUID, to a class whose properties carry column attributes
 * for both the reflection layer and NPoco; ExplicitColumns makes NPoco map only the tagged
 * properties.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DbToolSQLSyntax {

	[Serializable]
	[TableOrView("DbToolSQLSyntax")]
	[Unique.Lib.NPoco.TableName("DbToolSQLSyntax"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// Nullable, so a row may have no import GUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("MetaFileImportGUID")]
		[Unique.Lib.NPoco.Column("MetaFileImportGUID")]
		public Guid? MetaFileImportGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public byte Status { get; set; }

		/// <summary>
		/// The column is Query_Type with an underscore while the property is QueryType; both
		/// attributes must keep that spelling.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Query_Type")]
		[Unique.Lib.NPoco.Column("Query_Type")]
		public byte QueryType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Instance")]
		[Unique.Lib.NPoco.Column("Instance")]
		public byte Instance { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("RunOrder")]
		[Unique.Lib.NPoco.Column("RunOrder")]
		public short RunOrder { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Syntax")]
		[Unique.Lib.NPoco.Column("Syntax")]
		public string Syntax { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Message")]
		[Unique.Lib.NPoco.Column("Message")]
		public string Message { get; set; }

		/// <summary>
		/// Shallow copy; every field is a value type or a string, so the copy shares no mutable
		/// state.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
