/*
 * Maps one BillingReportGenerationPreferenceAccount row: its GUID key, the owning AccountGUID and
 * nine report-output flags. Every flag is bool?, so each holds true, false or null, and a flag
 * stays null until it is set. As in the other DTOBasic types, each property pairs a
 * reflection-utility column attribute with an NPoco one, and both take the same SchemaDef
 * constant.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingReportGenerationPreferenceAccount
{
	/// <summary>
	/// The basic data transfer object.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		/// <summary>
		/// Code that reads a flag must handle null on its own, for example with GetValueOrDefault()
		/// or a HasValue check, because an if on a bool? does not compile.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMailedReportPDFToFile)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdMailedReportPDFToFile)]
		public bool? MailedReportPDFToFile { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMailedReportPDFToPrinter)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdMailedReportPDFToPrinter)]
		public bool? MailedReportPDFToPrinter { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountSummaryXLS)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountSummaryXLS)]
		public bool? AccountSummaryXLS { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallDetailXLS)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCallDetailXLS)]
		public bool? CallDetailXLS { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallDetailTabDelimited)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCallDetailTabDelimited)]
		public bool? CallDetailTabDelimited { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOneTimeChargesTabDelimited)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOneTimeChargesTabDelimited)]
		public bool? OneTimeChargesTabDelimited { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRecurringChargesTabDelimited)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRecurringChargesTabDelimited)]
		public bool? RecurringChargesTabDelimited { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReportToXml)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdReportToXml)]
		public bool? ReportToXml { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCombinedDetailXLS)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCombinedDetailXLS)]
		public bool? CombinedDetailXLS { get; set; }

		/// <summary>
		/// Unlike the flags, AccountGUID is a non-nullable Guid, so every object carries an account
		/// value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountGUID)]
		public Guid AccountGUID { get; set; }
		/// <summary>
		/// MemberwiseClone copies every property, and all of them are value types, so the copy
		/// shares no state with the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone( );
		}
	}
}
