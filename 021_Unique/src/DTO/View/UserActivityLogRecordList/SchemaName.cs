/*
 * Returns the names of the UserActivityLogRecordList view and its ten columns as strings. By
 * default each Fn method returns its column name unchanged. With includeTableName set to true, it
 * adds the view name and a dot in front. No state is kept, so results depend only on the argument.
 */
namespace Unique.DTO.View.UserActivityLogRecordList
{
    #pragma warning disable 1591
    public class SchemaName
    {
        public string TableOrViewName() { return "UserActivityLogRecordList"; }
        /// <summary>
        /// Example: FnGUID() yields "GUID", and FnGUID(true) yields
        /// "UserActivityLogRecordList.GUID". Neither form is bracketed or quoted.
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            string s = "GUID";
            if (includeTableName) {
                // The prefix is a literal copied into every method instead of a call to
                // TableOrViewName(). Renaming the view means editing each method.
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnRelatedGUID(bool includeTableName=false) {
            string s = "RelatedGUID";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnActionName(bool includeTableName=false) {
            string s = "Action_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnActionKey(bool includeTableName=false) {
            string s = "Action_Key";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnActivityDate(bool includeTableName=false) {
            string s = "Activity_Date";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        /// <summary>
        /// This string must equal SchemaDef.FdUserGUID exactly, because the two classes keep their
        /// own copies of each column name.
        /// </summary>
        public string FnUserGUID(bool includeTableName=false) {
            string s = "UserGUID";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnFirstName(bool includeTableName=false) {
            string s = "First_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnLastName(bool includeTableName=false) {
            string s = "Last_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        public string FnEmailAddress(bool includeTableName=false) {
            string s = "Email_Address";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
        /// <summary>
        /// WorkOrderNumber has no underscores, unlike Action_Key or Email_Address. Copy spellings
        /// from the view, not from the pattern of nearby names.
        /// </summary>
        public string FnWorkOrderNumber(bool includeTableName=false) {
            string s = "WorkOrderNumber";
            if (includeTableName) {
                s = "UserActivityLogRecordList."+s;
            }            
            return s;
        }
    }
    #pragma warning restore 1591
}
