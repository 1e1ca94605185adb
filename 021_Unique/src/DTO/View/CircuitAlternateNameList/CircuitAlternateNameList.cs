/*
 * Maps one row of the CircuitAlternateNameList view onto DTOBasic, with the column names given
 * only as attribute literals, and binds CommonQuery to that type through Query.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CircuitAlternateNameList {
	#region CircuitAlternateNameList
	[Serializable]
	[TableOrView("CircuitAlternateNameList")]
	[Lib.NPoco.TableName("CircuitAlternateNameList")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Column("Alternate_Name")]
		[Lib.NPoco.Column("Alternate_Name")]
		public string AlternateName { get; set; }
		[Column("Circuit_Name")]
		[Lib.NPoco.Column("Circuit_Name")]
		public string CircuitName { get; set; }
		[Column("Circuit_Type")]
		[Lib.NPoco.Column("Circuit_Type")]
		public string CircuitType { get; set; }
		/// <summary>
		/// SiteGUID is a non-nullable Guid, so it reads Guid.Empty on a new instance, while the
		/// text properties start as null.
		/// </summary>
		[Column("SiteGUID")]
		[Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		public DTOBasic Copy() {return (DTOBasic)this.MemberwiseClone();	}
	}
	#endregion CircuitAlternateNameList
	public class Query : CommonQuery<DTOBasic>{
	}
}
