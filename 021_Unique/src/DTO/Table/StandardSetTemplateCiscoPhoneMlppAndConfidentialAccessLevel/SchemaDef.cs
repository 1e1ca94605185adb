using System;

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
{
    /// <summary>
    /// Schema definition for StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their values are compiled into every assembly that reads them;
        /// rebuild those callers after changing one. The text must match the database column names
        /// exactly, and several differ from the member names, e.g. FdMLPPDomain is "MLPP_Domain".
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel";
        public const string FdGUID = "GUID";
        public const string FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const string FdMLPPDomain = "MLPP_Domain";
        public const string FdMLPPIndication = "MLPP_Indication";
        public const string FdMLPPPreemption = "MLPP_Preemption";
        public const string FdConfidentialAccessMode = "Confidential_Access_Mode";
        public const string FdConfidentialAccessLevel = "Confidential_Access_Level";
    }

    /// <summary>
    /// Get the schema fields of current table or view
    /// This is the class that returns all field names in a table, use it instead of raw text
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Table or view's name
        /// </summary>
        public string TableOrViewName()
        {
            // Returned unquoted; this is the same text every Fn method below uses as its prefix.
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// GUID field, primary key
        /// GUID is unique
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            if(includeTableName)
            {
                // FnGUID(true) gives
                // "StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.GUID". Qualifying
                // is needed in a join where another table has a column of the same name.
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// StandardSetTemplateCiscoPhoneGUID field, regular field
        /// String related to another table or view's GUID
        /// </summary>
        public string FnStandardSetTemplateCiscoPhoneGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdStandardSetTemplateCiscoPhoneGUID;
            if(includeTableName)
            {
                // The prefix and dot are added without quotes or brackets, so the result goes into
                // SQL text exactly as built.
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// MLPPDomain field, regular field
        /// </summary>
        public string FnMLPPDomain(bool includeTableName = false)
        {
            string result = SchemaDef.FdMLPPDomain;
            if(includeTableName)
            {
                // FnMLPPDomain(true) gives
                // "StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.MLPP_Domain"; with
                // false, or no argument, only "MLPP_Domain".
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// MLPPIndication field, regular field
        /// </summary>
        public string FnMLPPIndication(bool includeTableName = false)
        {
            string result = SchemaDef.FdMLPPIndication;
            if(includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// MLPPPreemption field, regular field
        /// </summary>
        public string FnMLPPPreemption(bool includeTableName = false)
        {
            string result = SchemaDef.FdMLPPPreemption;
            if(includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// ConfidentialAccessMode field, regular field
        /// </summary>
        public string FnConfidentialAccessMode(bool includeTableName = false)
        {
            string result = SchemaDef.FdConfidentialAccessMode;
            if(includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        /// <summary>
        /// ConfidentialAccessLevel field, regular field
        /// </summary>
        public string FnConfidentialAccessLevel(bool includeTableName = false)
        {
            string result = SchemaDef.FdConfidentialAccessLevel;
            if(includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
    }//SchemaName
}
