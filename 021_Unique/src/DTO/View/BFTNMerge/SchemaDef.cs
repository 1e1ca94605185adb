/*
 * Compile-time name constants for the BFTNMerge view and its two columns.
 */
namespace Unique.DTO.View.BFTNMerge {
  public class SchemaDef {
    public const string TableOrViewName = "BFTNMerge";
    public const string FdSetButtonGUID = "SetButtonGUID";
    public const string FdBFTN = "BFTN";
  }
}
