/*
 * Returns true only when two AuthorizedApp rows have the same GUID, Name and Authorized flag; the
 * first mismatch returns false.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.AuthorizedApp
{
	public class Compare
	{

		public static bool IsMatch( DTOBasic first, DTOBasic second ) 
		{
			//
			if( first.GUID != second.GUID ) return false;
			if( first.Name != second.Name ) return false;
			//
			if( first.Authorized != second.Authorized ) return false;
			//
			return true;
		}//
		//
	}//
}
