/*
 * Extends Display.CustomerCodeNoticeMain with one collection of notice body records, linked from
 * its GUID to their NoticeTemplateGUID column; the collection is marked Ignore and stays null
 * until assigned.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeNoticeMain : Display.CustomerCodeNoticeMain
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeNoticeBody", TargetColumn = "NoticeTemplateGUID")]
		[Ignore]
		public IEnumerable<Display.CustomerCodeNoticeBody> CustomerCodeNoticeBodyRecords { get; set; }


		public CustomerCodeNoticeMain()
		{
		}
	}
}
