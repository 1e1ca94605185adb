using System;
using Unique.Utilities.DTO;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkProjectRMApprovalSource
{
	/// <summary>
	/// Each constant is an exact column or view name in the database. The attributes on DTOBasic
	/// read these constants, so editing a value here changes both the query text and the property
	/// mapping.
	/// </summary>
	public class SchemaDef
	{
		// Data fields short names, long versions are prefixed with 'Fd'
		public const string TableOrViewName	= "WorkProjectRMApprovalSource";
		public const string FdProjectGUID	= "ProjectGUID";
		public const string FdRequiresRMApproval	= "Requires_RM_Approval";
		public const string FdTotalPackages	= "Total_Packages";
		public const string FdRMApprovalStatus	= "RM_Approval_Status";




	}

	/// <summary>
	/// Returns the name of fields or table names
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		public string FnProjectGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdProjectGUID;
			// Qualifying only prepends the view name and a dot, with no quoting, e.g.
			// "WorkProjectRMApprovalSource.ProjectGUID". Use it where a join would otherwise make
			// the column ambiguous.
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnRequiresRMApproval(bool includeTableName = false)
		{
			string r = SchemaDef.FdRequiresRMApproval;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnTotalPackages(bool includeTableName = false)
		{
			string r = SchemaDef.FdTotalPackages;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnRMApprovalStatus(bool includeTableName = false)
		{
			string r = SchemaDef.FdRMApprovalStatus;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}

	}

	/// <summary>
	/// Basic DTO with all columns in the Table or View
	/// </summary>
	[Serializable]
	[Reflection.TableOrView(SchemaDef.TableOrViewName)]
	[Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : CoreBase.DTO.IDTOBase
	{
		[Reflection.Column(SchemaDef.FdProjectGUID)]
		[Lib.NPoco.Column(SchemaDef.FdProjectGUID)]
		public Guid ProjectGUID { get; set; }

		[Reflection.Column(SchemaDef.FdRequiresRMApproval)]
		[Lib.NPoco.Column(SchemaDef.FdRequiresRMApproval)]
		public bool RequiresRMApproval { get; set; }

		/// <summary>
		/// Nullable, so a NULL from the view arrives as null rather than 0, and callers must handle
		/// both.
		/// </summary>
		[Reflection.Column(SchemaDef.FdTotalPackages)]
		[Lib.NPoco.Column(SchemaDef.FdTotalPackages)]
		public int? TotalPackages { get; set; }

		[Reflection.Column(SchemaDef.FdRMApprovalStatus)]
		[Lib.NPoco.Column(SchemaDef.FdRMApprovalStatus)]
		public int? RMApprovalStatus { get; set; }


		/// <summary>
		/// Creates copy of class.
		/// </summary>
		/// <returns>Copy of DTOBasic</returns>
		public DTOBasic Copy()
		{
			// Shallow copy; every property here is a value type, so the copy shares nothing with
			// the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Query All. DAOData.Instance.Query(new Query().Get(null, null));
	/// </summary>
	/// <example>
	/// DAOData.Instance.Query(new Query().Get(null, null));
	/// </example>
	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
