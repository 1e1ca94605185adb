/*
 * Produces column-name strings for the UserCertListByProfile view, either bare or qualified with
 * the view name. All twenty-two Fn methods follow one pattern: they start from a fixed column
 * literal and, when includeTableName is true, add "UserCertListByProfile." in front before
 * returning. The class keeps no fields, so one instance can be reused and calls may run in any
 * order. The literals repeat those in SchemaDef, so edit both classes together when the view
 * changes.
 */
namespace Unique.DTO.View.UserCertListByProfile
{
    #pragma warning disable 1591
    public class SchemaName
    {
        /// <summary>
        /// Returns the same view name as SchemaDef.TableOrViewName, through an instance method
        /// rather than a constant.
        /// </summary>
        public string TableOrViewName() { return "UserCertListByProfile"; }
        /// <summary>
        /// Example: FnProfileName() returns "Profile_Name", and FnProfileName(true) returns
        /// "UserCertListByProfile.Profile_Name".
        /// </summary>
        public string FnProfileName(bool includeTableName=false) {
            string s = "Profile_Name";
            if (includeTableName) {
                // The prefix is its own literal in each method, not a call to TableOrViewName(). A
                // view rename therefore has to touch every method.
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnGUID(bool includeTableName=false) {
            string s = "GUID";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// UserName and EmailAddress are spelled without underscores, unlike most other columns of
        /// this view. Keep the view's exact spelling.
        /// </summary>
        public string FnUserName(bool includeTableName=false) {
            string s = "UserName";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnEmailAddress(bool includeTableName=false) {
            string s = "EmailAddress";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnSerialNumber(bool includeTableName=false) {
            string s = "SerialNumber";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnEDIPI(bool includeTableName=false) {
            string s = "EDIPI";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// Only the name text is built here. Nothing checks that the column exists, so a
        /// misspelling goes unnoticed until the SQL that uses it runs.
        /// </summary>
        public string FnCertificateBytes(bool includeTableName=false) {
            string s = "CertificateBytes";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// User_Status keeps its underscore, while the next two, SubscriberManagerGUID and
        /// ResourceManagerGUID, do not.
        /// </summary>
        public string FnUserStatus(bool includeTableName=false) {
            string s = "User_Status";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnSubscriberManagerGUID(bool includeTableName=false) {
            string s = "SubscriberManagerGUID";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnResourceManagerGUID(bool includeTableName=false) {
            string s = "ResourceManagerGUID";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// Example: FnLastLoginDate(true) returns "UserCertListByProfile.Last_Login_Date".
        /// </summary>
        public string FnLastLoginDate(bool includeTableName=false) {
            string s = "Last_Login_Date";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnLastLoginLocation(bool includeTableName=false) {
            string s = "Last_Login_Location";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// Names are returned without brackets or quotes, so they go into SQL text exactly as
        /// written.
        /// </summary>
        public string FnIsSystemAdministrator(bool includeTableName=false) {
            string s = "Is_System_Administrator";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnLimitBySite(bool includeTableName=false) {
            string s = "Limit_By_Site";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnWindowServiceAccount(bool includeTableName=false) {
            string s = "Window_Service_Account";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnUCENotifications(bool includeTableName=false) {
            string s = "UCE_Notifications";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// Example: with the prefix, this method returns
        /// "UserCertListByProfile.Exclude_From_Work_Order_Assignments".
        /// </summary>
        public string FnExcludeFromWorkOrderAssignments(bool includeTableName=false) {
            string s = "Exclude_From_Work_Order_Assignments";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnManageGlobalReports(bool includeTableName=false) {
            string s = "Manage_Global_Reports";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnManageRecordLayouts(bool includeTableName=false) {
            string s = "Manage_Record_Layouts";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnFileAttachmentPermission(bool includeTableName=false) {
            string s = "File_Attachment_Permission";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        public string FnNotePermission(bool includeTableName=false) {
            string s = "Note_Permission";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
        /// <summary>
        /// The methods appear in the same order as the SchemaDef constants, so the two lists can be
        /// compared one by one.
        /// </summary>
        public string FnNoteCategoryPermission(bool includeTableName=false) {
            string s = "Note_Category_Permission";
            if (includeTableName) {
                s = "UserCertListByProfile."+s;
            }            
            return s;
        }
    }
    #pragma warning restore 1591
}
