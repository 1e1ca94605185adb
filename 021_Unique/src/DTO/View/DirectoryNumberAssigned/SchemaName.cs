/*
 * Returns the DirectoryNumberAssigned view name and each of its 35 column names from SchemaDef,
 * one instance method per column, with an optional flag that prefixes the view name and a dot. The
 * class keeps no fields, so results depend only on the flag, and any instance returns the same
 * strings in any call order. Every column method follows one pattern: start from the bare
 * constant, replace it with the qualified form only when the flag is true, then return it. Nothing
 * is escaped or bracketed, so callers place the result into SQL as is.
 */
namespace Unique.DTO.View.DirectoryNumberAssigned
{
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName() returns the bare view name, "DirectoryNumberAssigned", with no schema
        /// part.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// The default false returns "NumberPlanGUID", and FnNumberPlanGUID(true) returns
        /// "DirectoryNumberAssigned.NumberPlanGUID".
        /// </summary>
        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdNumberPlanGUID;
            // The prefix is added at most once per call, because rent is rebuilt from the constant
            // each time.
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The method name drops the underscore but the result keeps it: FnDirectoryNumber()
        /// returns "Directory_Number".
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnSwitchGUID(true) returns "DirectoryNumberAssigned.SwitchGUID", which tells this column
        /// apart when another source in the same statement also has a SwitchGUID column.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnSetGUID(true) returns "DirectoryNumberAssigned.SetGUID"; this name has no underscore
        /// to keep.
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSetGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnSite(true) returns "DirectoryNumberAssigned.Site"; the DTO holds this column as text,
        /// not as a Guid.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSite;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// This returns "GUID", or "DirectoryNumberAssigned.GUID" when qualified.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdNumberPlanListingGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// This is the longest name here; qualified, it becomes
        /// "DirectoryNumberAssigned.PrimaryDirectoryLineListingGUID".
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPrimaryDirectoryLineListingGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnSetButtonGUID() returns "SetButtonGUID", a separate column from SetGUID.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSetButtonGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The column uses the short spelling DirLineProps, so FnDirLinePropsGUID() returns
        /// "DirLinePropsGUID".
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirLinePropsGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnTroublePriority() returns "Trouble_Priority"; the underscore comes from SchemaDef, not
        /// from the method.
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string rent = SchemaDef.FdTroublePriority;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnYearlyAuditDate(true) returns "DirectoryNumberAssigned.Yearly_Audit_Date".
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string rent = SchemaDef.FdYearlyAuditDate;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnInstallDate() returns "Install_Date", the same spelling as the install date column in
        /// DirectoryList.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string rent = SchemaDef.FdInstallDate;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// One-word columns come back unchanged apart from the optional prefix, so FnPersonnel()
        /// returns "Personnel".
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPersonnel;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnJobDescription(true) returns "DirectoryNumberAssigned.Job_Description".
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string rent = SchemaDef.FdJobDescription;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string rent = SchemaDef.FdOfficeSymbol;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The result is "Contact_Phone_Number", with both underscores as the constant holds them.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdContactPhoneNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnKeyWord() returns "Key_Word", with an underscore between the two words even though the
        /// method name joins them.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string rent = SchemaDef.FdKeyWord;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The public, private and long display-name methods each return their own column, for
        /// example "Public_Display_Name" here.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPublicDisplayName;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPrivateDisplayName;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string rent = SchemaDef.FdLongDisplayName;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The column and the method suffix are spelled alike, so FnPublishing() returns
        /// "Publishing".
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPublishing;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnAltNumber() returns "Alt_Number".
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdAltNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The ten Misc methods map one to one onto Directory_Misc_1 through Directory_Misc_10, and
        /// FnDirectoryMisc1(true) returns "DirectoryNumberAssigned.Directory_Misc_1".
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc1;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc2;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc3;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc4;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc5;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc6;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc7;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc8;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc9;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// This returns "Directory_Misc_10", and "Directory_Misc_1" is a prefix of it, so callers
        /// that match names by prefix can confuse the two.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryMisc10;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnCallAppearanceNumber() returns "Call_Appearance_Number".
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdCallAppearanceNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// This is the last column in SchemaDef's list, and FnActiveOrSuspended(true) returns
        /// "DirectoryNumberAssigned.Active_Or_Suspended".
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string rent = SchemaDef.FdActiveOrSuspended;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
    }
}
