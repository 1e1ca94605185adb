/*
 * Defines the DirectoryAlternateName table's constants, its run-time name lookups and its row
 * class together in one file. Query refers to SchemaName and DTOBasic from this namespace without
 * qualification, so these types must stay in it.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DirectoryAlternateName {

	/// <summary>
	/// Alternate_Name is the stored spelling; the property is AlternateName.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "DirectoryAlternateName";
		public const string FdGUID = "GUID";
		public const string FdDirectoryMainGUID = "DirectoryMainGUID";
		public const string FdAlternateName = "Alternate_Name";
	}

	public class SchemaName {

		public string TableOrViewName() { return "DirectoryAlternateName"; }

		/// <summary>
		/// FnGUID(true) returns "DirectoryAlternateName.GUID"; without the flag it returns "GUID".
		/// </summary>
		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "DirectoryAlternateName." + result;
			}

			return result;
		}

		public string FnDirectoryMainGUID( bool includeTableName = false ) { 
			var result = "DirectoryMainGUID";

			if ( includeTableName ) {
				result = "DirectoryAlternateName." + result;
			}

			return result;
		}

		public string FnAlternateName( bool includeTableName = false ) { 
			var result = "Alternate_Name";

			if ( includeTableName ) {
				result = "DirectoryAlternateName." + result;
			}

			return result;
		}

	}

	/// <summary>
	/// Keyed by GUID; ExplicitColumns limits NPoco to the properties tagged with Column.
	/// </summary>
	[Serializable]
	[TableOrView("DirectoryAlternateName")]
	[Unique.Lib.NPoco.TableName("DirectoryAlternateName"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DirectoryMainGUID")]
		[Unique.Lib.NPoco.Column("DirectoryMainGUID")]
		public Guid DirectoryMainGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Alternate_Name")]
		[Unique.Lib.NPoco.Column("Alternate_Name")]
		public string AlternateName { get; set; }

		/// <summary>
		/// Shallow copy; its fields are two Guids and a string, so no mutable state is shared.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}

}
