namespace Unique.DTO.View.DirectoryNumberBySwitchForVoIp
{
    /// <summary>
    /// Defines the <see cref="SchemaDef" />.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Defines the TableOrViewName.
        /// </summary>
        public const string TableOrViewName = "DirectoryNumberBySwitchForVoIp";

        /// <summary>
        /// Defines the FdGUID.
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Defines the FdNumberPlanGUID.
        /// </summary>
        public const string FdNumberPlanGUID = "NumberPlanGUID";

        /// <summary>
        /// Defines the FdDirectoryNumber.
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number";

        /// <summary>
        /// Defines the FdNumberType.
        /// </summary>
        public const string FdNumberType = "Number_Type";

        /// <summary>
        /// Defines the FdPortNumber.
        /// </summary>
        public const string FdPortNumber = "Port_Number";

        /// <summary>
        /// Defines the FdDirectoryLineGUID.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";

        /// <summary>
        /// Defines the FdOriginatingType.
        /// </summary>
        public const string FdOriginatingType = "Originating_Type";

        /// <summary>
        /// Defines the FdAssignedSwitch.
        /// </summary>
        public const string FdAssignedSwitch = "Assigned_Switch";

        /// <summary>
        /// Defines the FdDateLastDeleted.
        /// </summary>
        public const string FdDateLastDeleted = "Date_Last_Deleted";

        /// <summary>
        /// Defines the FdMonthsBeforeReuse.
        /// </summary>
        public const string FdMonthsBeforeReuse = "Months_Before_Reuse";

        /// <summary>
        /// Defines the FdSwitchGUID.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";

        /// <summary>
        /// Defines the FdStatus.
        /// </summary>
        public const string FdStatus = "Status";
    }

    /// <summary>
    /// Defines the <see cref="SchemaName" />.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The TableOrViewName.
        /// </summary>
        /// <returns>The <see cref="string"/>.</returns>
        public string TableOrViewName()
        {
            // Always "DirectoryNumberBySwitchForVoIp". The site-based view's name differs only by
            // "AndSite", and each SchemaName reads the SchemaDef in its own namespace.
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// The FnGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // "GUID", or "DirectoryNumberBySwitchForVoIp.GUID". Qualify it whenever this view is
            // joined with either of the other two views.
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnNumberPlanGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            // "NumberPlanGUID", or "DirectoryNumberBySwitchForVoIp.NumberPlanGUID". The record
            // maps it to a non-nullable Guid.
            string fieldName = SchemaDef.FdNumberPlanGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryNumber.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            // "Directory_Number", or "DirectoryNumberBySwitchForVoIp.Directory_Number". The
            // official directory view calls its number column "Number" instead.
            string fieldName = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnNumberType.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnNumberType(bool includeTableName = false)
        {
            // "Number_Type", or "DirectoryNumberBySwitchForVoIp.Number_Type". The record reads it
            // as a byte.
            string fieldName = SchemaDef.FdNumberType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnPortNumber.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnPortNumber(bool includeTableName = false)
        {
            // "Port_Number", or "DirectoryNumberBySwitchForVoIp.Port_Number". The record keeps it
            // as a string.
            string fieldName = SchemaDef.FdPortNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryLineGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            // "DirectoryLineGUID", or "DirectoryNumberBySwitchForVoIp.DirectoryLineGUID". It is
            // Guid? here, so a number may have no line.
            string fieldName = SchemaDef.FdDirectoryLineGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOriginatingType.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOriginatingType(bool includeTableName = false)
        {
            // "Originating_Type", or "DirectoryNumberBySwitchForVoIp.Originating_Type". The record
            // maps it to int?.
            string fieldName = SchemaDef.FdOriginatingType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnAssignedSwitch.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnAssignedSwitch(bool includeTableName = false)
        {
            // "Assigned_Switch", or "DirectoryNumberBySwitchForVoIp.Assigned_Switch". This is the
            // text column; the key is "SwitchGUID".
            string fieldName = SchemaDef.FdAssignedSwitch;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDateLastDeleted.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDateLastDeleted(bool includeTableName = false)
        {
            // "Date_Last_Deleted", or "DirectoryNumberBySwitchForVoIp.Date_Last_Deleted". The
            // record maps it to DateTime?.
            string fieldName = SchemaDef.FdDateLastDeleted;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnMonthsBeforeReuse.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnMonthsBeforeReuse(bool includeTableName = false)
        {
            // "Months_Before_Reuse", or "DirectoryNumberBySwitchForVoIp.Months_Before_Reuse". The
            // record maps it to a non-nullable int.
            string fieldName = SchemaDef.FdMonthsBeforeReuse;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSwitchGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            // "SwitchGUID", or "DirectoryNumberBySwitchForVoIp.SwitchGUID". The same name appears
            // in the other two views, so qualify it in joins.
            string fieldName = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnStatus.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnStatus(bool includeTableName = false)
        {
            // "Status", or "DirectoryNumberBySwitchForVoIp.Status". The record keeps it as a
            // string.
            string fieldName = SchemaDef.FdStatus;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }
    }
}
