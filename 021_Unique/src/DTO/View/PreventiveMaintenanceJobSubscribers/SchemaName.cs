/*
 * Supplies the column names of the PreventiveMaintenanceJobSubscribers view as strings, with one
 * instance method per column plus TableOrViewName. Each Fn method starts from a fixed literal.
 * Only when includeTableName is true does it prefix the view name and a dot; otherwise it returns
 * the bare name. No state is kept, so any instance gives the same results and calls can be made in
 * any order. The literals repeat the SchemaDef constants for this view and the DTO column
 * attributes, so a column rename must be made in all of these places at once.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobSubscribers {
    using System;

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            // Returns the bare view name with no schema prefix and no quoting. The Fn methods
            // below write the same text again instead of calling this method, so renaming the view
            // means editing every method in the class.
            return "PreventiveMaintenanceJobSubscribers";
        }

        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // The unqualified name is the result whenever the caller omits the argument, because
            // includeTableName defaults to false.
            string xstrName  = "GUID";
            // Only a true flag changes the result. Nothing is quoted or bracketed, so the caller
            // receives plain text to place into a statement.
            if (includeTableName) {
                // Worked example: FnGUID(true) returns "PreventiveMaintenanceJobSubscribers.GUID",
                // and FnGUID() returns "GUID".
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// PM Job GUID
        /// </summary>
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false) {
            // This column name is written without underscores, unlike most columns of the view,
            // and must match FdPreventiveMaintenanceJobGUID exactly.
            string xstrName  = "PreventiveMaintenanceJobGUID";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Site
        /// </summary>
        public string FnSite(bool includeTableName = false) {
            string xstrName  = "Site";
            // Qualifying matters here because PublicOrganizationAccountView also has a Site
            // column. FnSite(true) gives "PreventiveMaintenanceJobSubscribers.Site", which keeps
            // the two apart when both views appear in one statement.
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Organization Name
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false) {
            // The stored name has underscores (Organization_Name) even though the method name does
            // not. Queries must use the returned text, not the method name.
            string xstrName  = "Organization_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Profile Name
        /// </summary>
        public string FnProfileName(bool includeTableName = false) {
            string xstrName  = "Profile_Name";
            // With the flag set, the result is "PreventiveMaintenanceJobSubscribers.Profile_Name":
            // the view name, one dot, then the column, with no spaces.
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Commanding Officer
        /// </summary>
        public string FnCommandingOfficer(bool includeTableName = false) {
            // Returns "Commanding_Officer" unqualified. Only the literal differs from the
            // neighbouring methods; the qualifying branch is the same in each.
            string xstrName  = "Commanding_Officer";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Account Type
        /// </summary>
        public string FnAccountType(bool includeTableName = false) {
            // FnAccountType(false) returns the literal "Account_Type" unchanged.
            // FnAccountType(true) returns the 34-character prefix
            // "PreventiveMaintenanceJobSubscribers." followed by it.
            string xstrName  = "Account_Type";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// ActiveDirEntry
        /// </summary>
        public string FnActiveDirEntry(bool includeTableName = false) {
            // ActiveDirEntry and AddedFrom keep the run-together spelling with no underscores, so
            // they cannot be derived from the method names by inserting underscores.
            string xstrName  = "ActiveDirEntry";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// AddedFrom
        /// </summary>
        public string FnAddedFrom(bool includeTableName = false) {
            string xstrName  = "AddedFrom";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Alt Sub Number
        /// </summary>
        public string FnAltSubNumber(bool includeTableName = false) {
            // The column is Alt_Sub_Number; the method name drops the underscores, as every method
            // here does.
            string xstrName  = "Alt_Sub_Number";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Authorized
        /// </summary>
        public string FnAuthorized(bool includeTableName = false) {
            // Authorized, Branch and Disabled are single words, so the column name equals the
            // method suffix exactly.
            string xstrName  = "Authorized";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Branch
        /// </summary>
        public string FnBranch(bool includeTableName = false) {
            string xstrName  = "Branch";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// CertificateBytes
        /// </summary>
        public string FnCertificateBytes(bool includeTableName = false) {
            // CertificateBytes is a run-together name, while the three certificate columns after
            // it use underscores (Certificate_EDIPI and so on). Copy each literal exactly.
            string xstrName  = "CertificateBytes";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Certificate EDIPI
        /// </summary>
        public string FnCertificateEDIPI(bool includeTableName = false) {
            // Keep the suffix in upper case as written; the method returns "Certificate_EDIPI"
            // with the casing preserved.
            string xstrName  = "Certificate_EDIPI";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Certificate Serial Number
        /// </summary>
        public string FnCertificateSerialNumber(bool includeTableName = false) {
            // Example: FnCertificateSerialNumber(true) yields
            // "PreventiveMaintenanceJobSubscribers.Certificate_Serial_Number".
            string xstrName  = "Certificate_Serial_Number";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Certificate User Name
        /// </summary>
        public string FnCertificateUserName(bool includeTableName = false) {
            // The unqualified result is "Certificate_User_Name"; the view also has a separate
            // User_Name column, returned by FnUserName.
            string xstrName  = "Certificate_User_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Comments
        /// </summary>
        public string FnComments(bool includeTableName = false) {
            // Comments is a plain single-word column, so the qualified form is
            // "PreventiveMaintenanceJobSubscribers.Comments".
            string xstrName  = "Comments";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Contact Phone Number
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false) {
            // Returns "Contact_Phone_Number"; the flag only adds the view prefix and never changes
            // the column part.
            string xstrName  = "Contact_Phone_Number";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Date Added
        /// </summary>
        public string FnDateAdded(bool includeTableName = false) {
            // The summary reads "Date Added", but the column itself is "DateAdded" with no
            // separator. The literal is what counts.
            string xstrName  = "DateAdded";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Disabled
        /// </summary>
        public string FnDisabled(bool includeTableName = false) {
            // Disabled is returned verbatim. As elsewhere, a false or omitted flag yields just the
            // single word.
            string xstrName  = "Disabled";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Email Address
        /// </summary>
        public string FnEmailAddress(bool includeTableName = false) {
            // Email_Address follows the underscore pattern; qualified, it becomes
            // "PreventiveMaintenanceJobSubscribers.Email_Address".
            string xstrName  = "Email_Address";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// First Name
        /// </summary>
        public string FnFirstName(bool includeTableName = false) {
            // First_Name also exists in RecordLockList. Passing true resolves the ambiguity when
            // both sources are combined.
            string xstrName  = "First_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Middle Name
        /// </summary>
        public string FnMiddleName(bool includeTableName = false) {
            // Middle_Name sits between the first-name and last-name columns; each returns only its
            // own column name.
            string xstrName  = "Middle_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Last Name
        /// </summary>
        public string FnLastName(bool includeTableName = false) {
            // Last_Name is likewise shared by name with RecordLockList, so use the qualified form
            // in any combined query.
            string xstrName  = "Last_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Grade
        /// </summary>
        public string FnGrade(bool includeTableName = false) {
            // Grade is a one-word column name; the unqualified call returns just "Grade".
            string xstrName  = "Grade";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Is Portal Administrator
        /// </summary>
        public string FnIsPortalAdministrator(bool includeTableName = false) {
            // The result is "Is_Portal_Administrator" with its leading Is_ kept, because the
            // literal includes it.
            string xstrName  = "Is_Portal_Administrator";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Job Description
        /// </summary>
        public string FnJobDescription(bool includeTableName = false) {
            // Example: FnJobDescription() returns "Job_Description", and FnJobDescription(true)
            // returns the view-qualified form.
            string xstrName  = "Job_Description";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Last Login Date
        /// </summary>
        public string FnLastLoginDate(bool includeTableName = false) {
            // The two Last_Login columns differ only in their final word, Date versus Location; be
            // careful to pick the right method.
            string xstrName  = "Last_Login_Date";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Last Login Location
        /// </summary>
        public string FnLastLoginLocation(bool includeTableName = false) {
            // Returns "Last_Login_Location"; the qualifying branch concatenates the same
            // 35-character prefix used throughout the class.
            string xstrName  = "Last_Login_Location";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Password Reset
        /// </summary>
        public string FnPasswordReset(bool includeTableName = false) {
            // Password_Reset follows the same unqualified-by-default rule as every other Fn
            // method.
            string xstrName  = "Password_Reset";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Portal Request
        /// </summary>
        public string FnPortalRequest(bool includeTableName = false) {
            // Portal_Request is returned as written; no case conversion is applied in either
            // branch.
            string xstrName  = "Portal_Request";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Publishing Option
        /// </summary>
        public string FnPublishingOption(bool includeTableName = false) {
            // Example: FnPublishingOption(true) gives
            // "PreventiveMaintenanceJobSubscribers.Publishing_Option".
            string xstrName  = "Publishing_Option";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Rank
        /// </summary>
        public string FnRank(bool includeTableName = false) {
            // Rank and Rate are distinct single-word columns; only the literal separates the two
            // methods.
            string xstrName  = "Rank";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Rate
        /// </summary>
        public string FnRate(bool includeTableName = false) {
            string xstrName  = "Rate";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Subscriber Misc 1
        /// </summary>
        public string FnSubscriberMisc1(bool includeTableName = false) {
            // The five Subscriber_Misc methods differ only in the trailing digit.
            // FnSubscriberMisc1 returns "Subscriber_Misc_1", and so on up to 5.
            string xstrName  = "Subscriber_Misc_1";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Subscriber Misc 2
        /// </summary>
        public string FnSubscriberMisc2(bool includeTableName = false) {
            // The digit is part of the literal, not computed, so each of the five misc columns
            // needs its own method.
            string xstrName  = "Subscriber_Misc_2";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Subscriber Misc 3
        /// </summary>
        public string FnSubscriberMisc3(bool includeTableName = false) {
            string xstrName  = "Subscriber_Misc_3";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Subscriber Misc 4
        /// </summary>
        public string FnSubscriberMisc4(bool includeTableName = false) {
            // Fourth of the numbered misc columns; the qualified form is
            // "PreventiveMaintenanceJobSubscribers.Subscriber_Misc_4".
            string xstrName  = "Subscriber_Misc_4";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Subscriber Misc 5
        /// </summary>
        public string FnSubscriberMisc5(bool includeTableName = false) {
            // Last of the numbered misc columns; there is no Fn method for a sixth.
            string xstrName  = "Subscriber_Misc_5";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// User Name
        /// </summary>
        public string FnUserName(bool includeTableName = false) {
            // User_Name here is separate from Certificate_User_Name and must not be confused with
            // it; RecordLockList also has a User_Name column.
            string xstrName  = "User_Name";
            if (includeTableName) {
                xstrName = "PreventiveMaintenanceJobSubscribers." + xstrName;
            }

            return xstrName;
        }


    }
}
