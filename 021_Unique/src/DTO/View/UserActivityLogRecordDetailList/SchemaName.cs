/*
 * Builds column-name strings for the UserActivityLogRecordDetailList view at run time. Each Fn
 * method starts from a fixed column literal. When includeTableName is true, it adds the view name
 * and a dot in front; otherwise it returns the bare name. The class holds no state, so any
 * instance gives the same answers.
 */
namespace Unique.DTO.View.UserActivityLogRecordDetailList
{
    #pragma warning disable 1591
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but through an instance method
        /// instead of a constant.
        /// </summary>
        public string TableOrViewName() { return "UserActivityLogRecordDetailList"; }
        /// <summary>
        /// Example: FnGUID() returns "GUID", and FnGUID(true) returns
        /// "UserActivityLogRecordDetailList.GUID". Neither form is bracketed or quoted.
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            string s = "GUID";
            if (includeTableName) {
                // The prefix is a separate literal in each method rather than a call to
                // TableOrViewName(). A view rename therefore has to be made in every method.
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnActionName(bool includeTableName=false) {
            string s = "Action_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnCustomFieldName(bool includeTableName=false) {
            string s = "Custom_Field_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnOldValue(bool includeTableName=false) {
            string s = "Old_Value";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnNewValue(bool includeTableName=false) {
            string s = "New_Value";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnUserName(bool includeTableName=false) {
            string s = "User_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnLastName(bool includeTableName=false) {
            string s = "Last_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnFirstName(bool includeTableName=false) {
            string s = "First_Name";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnActivityDate(bool includeTableName=false) {
            string s = "Activity_Date";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnSource(bool includeTableName=false) {
            string s = "Source";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        public string FnWorkOrderNumber(bool includeTableName=false) {
            string s = "WorkOrderNumber";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
        /// <summary>
        /// Each column string must match the view exactly. Note that WorkOrderNumber and
        /// RelatedGUID have no underscores, while most other names here do.
        /// </summary>
        public string FnRelatedGUID(bool includeTableName=false) {
            string s = "RelatedGUID";
            if (includeTableName) {
                s = "UserActivityLogRecordDetailList."+s;
            }            
            return s;
        }
    }
    #pragma warning restore 1591
}
