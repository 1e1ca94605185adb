/*
 * Chooses export output: none, XLS, PDF, or both, as bytes 0 to 3.
 */
namespace Unique.DTO.Table.BaseReportTemplate
{
	public enum ExportFileType : byte
	{
		Do_Not_Export = 0,
		XLS = 1,
		PDF = 2,
		Both_XLS_and_PDF = 3,
	}
}
