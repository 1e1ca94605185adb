/*
 * Decides whether two FormLayoutShared rows agree on GUID, key, layout name and version; the Data
 * bytes are not compared.
 */
using Unique.DTO.Table.FormLayoutShared;


namespace Unique.DTO.Table.FormLayoutShared
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // A null argument throws NullReferenceException here.
            if (first.GUID != second.GUID) return false;
            else if (first.FormLayoutKey != second.FormLayoutKey) return false;
            else if (first.LayoutName != second.LayoutName) return false;
            else if (first.Version != second.Version) return false;

            else return true;
        }
	}

}
