/*
 * Station authorization algorithm code: Default 0, MD5 1, Unknown 2.
 */
namespace Unique.DTO.Table.CALTETIXStationAuthorization
{
	public enum Algorithm : int
	{
		Default          = 0,
		MD5              = 1,
		Unknown          = 2,
	}
}
