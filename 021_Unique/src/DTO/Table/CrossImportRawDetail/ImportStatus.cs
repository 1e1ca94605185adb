/*
 * No explicit values, so Failed is 0 and Successful 1; an unset value reads as Failed.
 */
namespace Unique.DTO.Table.CrossImportRawDetail
{
	public enum ImportStatus : byte
	{
		Failed,
		Successful,
	}
}
