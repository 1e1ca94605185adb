
/*
 * Compares two CrossImportDetail rows on all ten columns, returning false at the first mismatch.
 */
namespace Unique.DTO.Table.CrossImportDetail
{
  public class Compare
  {
      public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
              if (first.GUID != second.GUID) return false;
              if (first.CrossConnectGUID != second.CrossConnectGUID) return false;
              if (first.TerminalGUID != second.TerminalGUID) return false;
              // Nullable fields compare by value: two nulls are equal, while null against any
              // number, including 0, is a mismatch.
              if (first.TerminalPosition != second.TerminalPosition) return false;
              if (first.ConnectionPathGUID != second.ConnectionPathGUID) return false;
              if (first.PathPosition != second.PathPosition) return false;
              if (first.ChannelNumber != second.ChannelNumber) return false;
              if (first.PathUsageGUID != second.PathUsageGUID) return false;
              if (first.ImportStatus != second.ImportStatus) return false;
              // Notes compare ordinally with case sensitivity; null and empty text are different.
              if (first.ImportNotes != second.ImportNotes) return false;
            return true;
        }
  }
}
