/*
 * Produces column-name strings for the UserCertListBySite view, either bare or prefixed with the
 * view name. Each Fn method holds one fixed column literal. If includeTableName is true it returns
 * "UserCertListBySite." joined to that literal; otherwise it returns the literal alone. No fields
 * are kept, so any instance returns the same results and calls need no particular order. The
 * column literals duplicate the SchemaDef constants and must change with them.
 */
namespace Unique.DTO.View.UserCertListBySite
{
    #pragma warning disable 1591
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, exposed as an instance method.
        /// </summary>
        public string TableOrViewName() { return "UserCertListBySite"; }
        /// <summary>
        /// Example: FnSiteGUID() gives "SiteGUID", and FnSiteGUID(true) gives
        /// "UserCertListBySite.SiteGUID". Apart from the prefix, this is the one method not shared
        /// with UserCertListByProfile's SchemaName, which has FnProfileName instead.
        /// </summary>
        public string FnSiteGUID(bool includeTableName=false) {
            string s = "SiteGUID";
            if (includeTableName) {
                // The prefix is repeated as a literal in every method, not taken from
                // TableOrViewName(). A view rename therefore means editing all of them.
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnGUID(bool includeTableName=false) {
            string s = "GUID";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnUserName(bool includeTableName=false) {
            string s = "UserName";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnEmailAddress(bool includeTableName=false) {
            string s = "EmailAddress";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnSerialNumber(bool includeTableName=false) {
            string s = "SerialNumber";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnEDIPI(bool includeTableName=false) {
            string s = "EDIPI";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// Only the column name is produced. Nothing here checks that it exists, so a misspelling
        /// goes unnoticed until the SQL that uses it runs.
        /// </summary>
        public string FnCertificateBytes(bool includeTableName=false) {
            string s = "CertificateBytes";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// User_Status has an underscore, while the neighbouring UserName, EmailAddress and
        /// SerialNumber do not. Match the view exactly.
        /// </summary>
        public string FnUserStatus(bool includeTableName=false) {
            string s = "User_Status";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnSubscriberManagerGUID(bool includeTableName=false) {
            string s = "SubscriberManagerGUID";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnResourceManagerGUID(bool includeTableName=false) {
            string s = "ResourceManagerGUID";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// Names come back without brackets or quotes, ready to be placed in SQL text as they are.
        /// </summary>
        public string FnLastLoginDate(bool includeTableName=false) {
            string s = "Last_Login_Date";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnLastLoginLocation(bool includeTableName=false) {
            string s = "Last_Login_Location";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnIsSystemAdministrator(bool includeTableName=false) {
            string s = "Is_System_Administrator";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnLimitBySite(bool includeTableName=false) {
            string s = "Limit_By_Site";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnWindowServiceAccount(bool includeTableName=false) {
            string s = "Window_Service_Account";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnUCENotifications(bool includeTableName=false) {
            string s = "UCE_Notifications";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// Example: FnExcludeFromWorkOrderAssignments(true) returns
        /// "UserCertListBySite.Exclude_From_Work_Order_Assignments".
        /// </summary>
        public string FnExcludeFromWorkOrderAssignments(bool includeTableName=false) {
            string s = "Exclude_From_Work_Order_Assignments";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnManageGlobalReports(bool includeTableName=false) {
            string s = "Manage_Global_Reports";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnManageRecordLayouts(bool includeTableName=false) {
            string s = "Manage_Record_Layouts";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// These three permission columns map to nullable byte properties on DTOBasic. The name
        /// methods work the same way whether or not a column is nullable.
        /// </summary>
        public string FnFileAttachmentPermission(bool includeTableName=false) {
            string s = "File_Attachment_Permission";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        public string FnNotePermission(bool includeTableName=false) {
            string s = "Note_Permission";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
        /// <summary>
        /// The methods follow the order of the SchemaDef constants, so the two lists can be
        /// compared one by one.
        /// </summary>
        public string FnNoteCategoryPermission(bool includeTableName=false) {
            string s = "Note_Category_Permission";
            if (includeTableName) {
                s = "UserCertListBySite."+s;
            }            
            return s;
        }
    }
    #pragma warning restore 1591
}
