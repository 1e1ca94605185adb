/*
 * Provides the table and column names of TDMToVoipAssociationItems: SchemaDef holds them as
 * constants, and SchemaName returns them from stateless methods, either bare or qualified with the
 * table. The strings match the Column attributes on DTOBasic, where several carry underscores that
 * the property names drop.
 */
namespace Unique.DTO.Table.TDMToVoipAssociationItems {


    /// <summary>
    /// Because these strings are const, they compile into callers, which see a change only after
    /// they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "TDMToVoipAssociationItems";

        public const string FdGUID = "GUID";
        /// <summary>
        /// This name has no underscores, unlike Translation_Main_Guid below, so each string must be
        /// copied exactly as written.
        /// </summary>
        public const string FdTDMToVoipAssociationMainGuid = "TDMToVoipAssociationMainGuid";
        public const string FdToSwitchFieldGroup = "To_Switch_Field_Group";
        public const string FdToSwitchField = "To_Switch_Field";
        public const string FdFromSwitchField = "From_Switch_Field";
        public const string FdTranslationMainGuid = "Translation_Main_Guid";
        public const string FdDefaultValue = "Default_Value";
        public const string FdOverwriteExisting = "Overwrite_Existing";
    }

    /// <summary>
    /// Each method builds its result from a literal plus the optional table prefix and keeps no
    /// state, so one instance gives the same answers however often it is called.
    /// </summary>
    public class SchemaName
    {
 
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public string TableOrViewName() { return "TDMToVoipAssociationItems"; }

        public string FnGUID(bool includeTableName = false)
        {
			string sTmp = "GUID";
		 	if ( includeTableName) {
				// Setting includeTableName to true turns "GUID" into
				// "TDMToVoipAssociationItems.GUID".
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnTDMToVoipAssociationMainGuid(bool includeTableName = false)
        {
			string sTmp = "TDMToVoipAssociationMainGuid";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnToSwitchFieldGroup(bool includeTableName = false)
        {
			string sTmp = "To_Switch_Field_Group";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnToSwitchField(bool includeTableName = false)
        {
			string sTmp = "To_Switch_Field";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnFromSwitchField(bool includeTableName = false)
        {
			string sTmp = "From_Switch_Field";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnTranslationMainGuid(bool includeTableName = false)
        {
			string sTmp = "Translation_Main_Guid";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        /// <summary>
        /// Example: FnDefaultValue(true) returns "TDMToVoipAssociationItems.Default_Value".
        /// </summary>
        public string FnDefaultValue(bool includeTableName = false)
        {
			string sTmp = "Default_Value";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

        public string FnOverwriteExisting(bool includeTableName = false)
        {
			// The default false yields just "Overwrite_Existing".
			string sTmp = "Overwrite_Existing";
		 	if ( includeTableName) {
				sTmp = "TDMToVoipAssociationItems." + sTmp;
			}
			return sTmp;
        }

    }
}
