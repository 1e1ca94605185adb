using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataDef;
using Unique.Utilities.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonColumn;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.EmailTemplate {
	/// <summary>
	/// Carries both the project's Column attributes and NPoco's. With ExplicitColumns, NPoco maps
	/// only properties that have an NPoco Column attribute, so a new property needs both.
	/// </summary>
	[Serializable]
	[TableOrView("EmailTemplate")]
	[TableName("EmailTemplate"), PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[Column("GUID"), Lib.NPoco.Column("GUID"), PrimaryKey]
		public Guid GUID {get; set;}
		[Column("Event"), Lib.NPoco.Column("Event")]
		public string Event {get; set;}
		[Column("Subject"), Lib.NPoco.Column("Subject")]
		public string Subject {get; set;}
		[Column("Body"), Lib.NPoco.Column("Body")]
		public string Body {get; set;}
		[Column("Variables"), Lib.NPoco.Column("Variables")]
		public string Variables {get; set;}
		[Column("Enabled"), Lib.NPoco.Column("Enabled")]
		public bool? Enabled {get; set;}
		/// <summary>
		/// Shallow copy. Every field is a value type or an immutable string, so the copy can be
		/// changed without affecting the source.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
