/*
 * Station authorization mode; 3 names the respond-and-challenge combination, and Unknown is 4.
 */
namespace Unique.DTO.Table.CALTETIXStationAuthorization
{
	public enum AuthorizationType : int
	{
		Default = 0,
		Respond = 1,
		Challenge = 2,
		Both_Respond_and_Challenge = 3,
		Unknown = 4,
	}
}
