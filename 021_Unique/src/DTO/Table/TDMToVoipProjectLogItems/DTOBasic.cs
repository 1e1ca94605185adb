/*
 * Keeps the name of the TDMToVoipProjectLogItems table and its eleven column names as plain
 * strings, once as compile-time constants in SchemaDef and once as instance methods in SchemaName
 * that can prefix a column with the table name. Nothing links the two copies, so renaming a column
 * means changing the same literal in both classes.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.TDMToVoipProjectLogItems {
	/// <summary>
	/// These are const fields, so their values are fixed at compile time and can be used where only
	/// constants are allowed, such as attribute arguments or switch labels. Each Fd constant holds
	/// the column name exactly as the matching Fn method returns it when includeTableName is false.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "TDMToVoipProjectLogItems";

        public const string FdGUID = "GUID";
        public const string FdSessionGuid = "SessionGuid";
        public const string FdConversionStatus = "Conversion_Status";
        public const string FdOldNumber = "Old_Number";
        public const string FdNewNumber = "New_Number";
        public const string FdConvertToExistingVoIPNumber = "Convert_To_Existing_VoIP_Number";
        public const string FdCopyFacilities = "Copy_Facilities";
        public const string FdCopyAccounting = "Copy_Accounting";
        public const string FdMoveEquipment = "Move_Equipment";
        public const string FdConversionTime = "Conversion_Time";
        public const string FdConversionNotes = "Conversion_Notes";
    }
    
    /// <summary>
    /// Unlike SchemaDef, these names are reached through an instance, so the class can be handed
    /// around as an object or used as a generic argument. Its methods hold no state and depend only
    /// on their includeTableName argument.
    /// </summary>
    public class SchemaName {
		 public string TableOrViewName() {return "TDMToVoipProjectLogItems";}

        /// <summary>
        /// With includeTableName false the bare column name is returned; with true the table name
        /// and a dot are put in front, so FnGUID(true) yields "TDMToVoipProjectLogItems.GUID". No
        /// quoting or bracketing is added, and each Fn method below follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnSessionGuid(bool includeTableName = false)
        {
            string names = "SessionGuid";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnConversionStatus(bool includeTableName = false)
        {
            string names = "Conversion_Status";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnOldNumber(bool includeTableName = false)
        {
            string names = "Old_Number";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnNewNumber(bool includeTableName = false)
        {
            string names = "New_Number";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnConvertToExistingVoIPNumber(bool includeTableName = false)
        {
            string names = "Convert_To_Existing_VoIP_Number";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnCopyFacilities(bool includeTableName = false)
        {
            string names = "Copy_Facilities";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnCopyAccounting(bool includeTableName = false)
        {
            string names = "Copy_Accounting";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnMoveEquipment(bool includeTableName = false)
        {
            string names = "Move_Equipment";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnConversionTime(bool includeTableName = false)
        {
            string names = "Conversion_Time";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }

        public string FnConversionNotes(bool includeTableName = false)
        {
            string names = "Conversion_Notes";
            if (includeTableName) names = "TDMToVoipProjectLogItems." + names;
            return names;
        }
        
    }
}
