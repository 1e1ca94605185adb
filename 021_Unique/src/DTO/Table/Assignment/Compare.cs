/*
 * Tells whether two Assignment rows agree on every column, stopping at the first field that
 * differs.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.Assignment
{
	public class Compare
	{

		public static bool IsMatch( DTOBasic first, DTOBasic second ) 
		{
			//
			if( first.GUID != second.GUID ) return false;
			// The Guid? fields use lifted equality: two nulls count as equal, while null against
			// any value, even Guid.Empty, counts as different.
			if( first.SegmentGUID != second.SegmentGUID ) return false;
			if( first.SetGUID != second.SetGUID ) return false;
			if( first.CiscoSetGUID != second.CiscoSetGUID ) return false;
			if( first.AS5300SetGUID != second.AS5300SetGUID ) return false;
			if( first.StandardDirectoryGUID != second.StandardDirectoryGUID ) return false;
			if( first.StandardSetGUID != second.StandardSetGUID ) return false;
			if( first.ConnectionSequence != second.ConnectionSequence ) return false;
			//
			return true;
		}//
		//
	}//
}
