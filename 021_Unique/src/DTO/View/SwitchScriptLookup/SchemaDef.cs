/*
 * Gives the name of the SwitchScriptLookup view and of its nine columns as string constants. Being
 * const, they can serve as attribute arguments, and they are copied into callers at compile time,
 * so changing one means rebuilding those callers.
 */
namespace Unique.DTO.View.SwitchScriptLookup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptLookup";

        public const string FdGUID = "GUID";
        public const string FdSetCategory = "SetCategory";
        public const string FdSwitchType = "SwitchType";
        public const string FdScriptTable = "ScriptTable";
        public const string FdRelatedCAIRSTable = "RelatedCAIRSTable";
        public const string FdRelatedCAIRSField = "RelatedCAIRSField";
        public const string FdIgnoreOnChanges = "Ignore_On_Changes";
        public const string FdRowState = "RowState";
        public const string FdNeedsOriginalValue = "Needs_Original_Value";
    }
}
