/*
 * Holds both the run-time column name lookups and the row class for DirectoryLineListings.
 * SchemaName returns each column name, optionally prefixed with the table name, and DTOBasic maps
 * a row keyed by GUID with attributes for the reflection layer and NPoco. Query in the same
 * namespace uses this SchemaName as a generic argument.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DirectoryLineListings {

	public class SchemaName {

		public string TableOrViewName() { return "DirectoryLineListings"; }

		/// <summary>
		/// FnGUID() returns "GUID"; FnGUID(true) returns "DirectoryLineListings.GUID". Every method
		/// in this class follows the same rule.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

		public string FnDirectoryLineGUID( bool includeTableName = false ) { 
			var result = "DirectoryLineGUID";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

		public string FnSubscriberGUID( bool includeTableName = false ) { 
			var result = "SubscriberGUID";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

		/// <summary>
		/// Returns "Job_Description"; the property is JobDescription, so use this method rather
		/// than the property name in SQL.
		/// </summary>
		public string FnJobDescription( bool includeTableName = false ) { 
			var result = "Job_Description";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

		public string FnPublished( bool includeTableName = false ) { 
			var result = "Published";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

		public string FnRoom( bool includeTableName = false ) { 
			var result = "Room";

			if ( includeTableName ) {
				result = "DirectoryLineListings." + result;
			}

			return result;
		}

	}

	[Serializable]
	[TableOrView("DirectoryLineListings")]
	[Unique.Lib.NPoco.TableName("DirectoryLineListings"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public Guid DirectoryLineGUID { get; set; }

		/// <summary>
		/// Nullable; a listing may have no subscriber.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Job_Description")]
		[Unique.Lib.NPoco.Column("Job_Description")]
		public string JobDescription { get; set; }

		/// <summary>
		/// Stored as a byte, not a bool.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Published")]
		[Unique.Lib.NPoco.Column("Published")]
		public byte Published { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Room")]
		[Unique.Lib.NPoco.Column("Room")]
		public string Room { get; set; }

		/// <summary>
		/// Shallow copy; every field is a Guid, nullable Guid, byte or string, so nothing mutable
		/// is shared.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}

}
