namespace Unique.DTO.View.DirectoryOfficial
{
    /// <summary>
    /// Defines the <see cref="SchemaDef" />.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Defines the TableOrViewName.
        /// </summary>
        public const string TableOrViewName = "DirectoryOfficial";

        /// <summary>
        /// Defines the FdGUID.
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Defines the FdNumber.
        /// </summary>
        public const string FdNumber = "Number";

        /// <summary>
        /// Defines the FdLastName.
        /// </summary>
        public const string FdLastName = "Last_Name";

        /// <summary>
        /// Defines the FdFirstName.
        /// </summary>
        public const string FdFirstName = "First_Name";

        /// <summary>
        /// Defines the FdMiddleName.
        /// </summary>
        public const string FdMiddleName = "Middle_Name";

        /// <summary>
        /// Defines the FdPublishing.
        /// </summary>
        public const string FdPublishing = "Publishing";

        /// <summary>
        /// Defines the FdAltNumber.
        /// </summary>
        public const string FdAltNumber = "Alt_Number";

        /// <summary>
        /// Defines the FdRank.
        /// </summary>
        public const string FdRank = "Rank";

        /// <summary>
        /// Defines the FdOrganization.
        /// </summary>
        public const string FdOrganization = "Organization";

        /// <summary>
        /// Defines the FdOrganizationPath.
        /// </summary>
        public const string FdOrganizationPath = "Organization_Path";

        /// <summary>
        /// Defines the FdOrganizationAbbreviation.
        /// </summary>
        public const string FdOrganizationAbbreviation = "Organization_Abbreviation";

        /// <summary>
        /// Defines the FdOrganizationDescription.
        /// </summary>
        public const string FdOrganizationDescription = "Organization_Description";

        /// <summary>
        /// Defines the FdClassOfService.
        /// </summary>
        public const string FdClassOfService = "Class_Of_Service";

        /// <summary>
        /// Defines the FdClassOfServiceName.
        /// </summary>
        public const string FdClassOfServiceName = "Class_Of_Service_Name";

        /// <summary>
        /// Defines the FdClassOfRestriction.
        /// </summary>
        public const string FdClassOfRestriction = "Class_Of_Restriction";

        /// <summary>
        /// Defines the FdClassOfRestrictionName.
        /// </summary>
        public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";

        /// <summary>
        /// Defines the FdPersonnel.
        /// </summary>
        public const string FdPersonnel = "Personnel";

        /// <summary>
        /// Defines the FdJobDescription.
        /// </summary>
        public const string FdJobDescription = "Job_Description";

        /// <summary>
        /// Defines the FdAccountNumber.
        /// </summary>
        public const string FdAccountNumber = "Account_Number";

        /// <summary>
        /// Defines the FdAccountStatus.
        /// </summary>
        public const string FdAccountStatus = "Account_Status";

        /// <summary>
        /// Defines the FdBillingStartDate.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";

        /// <summary>
        /// Defines the FdBillingEndDate.
        /// </summary>
        public const string FdBillingEndDate = "Billing_End_Date";

        /// <summary>
        /// Defines the FdOfficeSymbol.
        /// </summary>
        public const string FdOfficeSymbol = "Office_Symbol";

        /// <summary>
        /// Defines the FdSiteGUID.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// Defines the FdSite.
        /// </summary>
        public const string FdSite = "Site";

        /// <summary>
        /// Defines the FdBuilding.
        /// </summary>
        public const string FdBuilding = "Building";

        /// <summary>
        /// Defines the FdBuildingGUID.
        /// </summary>
        public const string FdBuildingGUID = "BuildingGUID";

        /// <summary>
        /// Defines the FdBuildingDescription.
        /// </summary>
        public const string FdBuildingDescription = "Building_Description";

        /// <summary>
        /// Defines the FdFloor.
        /// </summary>
        public const string FdFloor = "Floor";

        /// <summary>
        /// Defines the FdRoom.
        /// </summary>
        public const string FdRoom = "Room";

        /// <summary>
        /// Defines the FdSetMisc1.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";

        /// <summary>
        /// Defines the FdSetMisc2.
        /// </summary>
        public const string FdSetMisc2 = "Set_Misc_2";

        /// <summary>
        /// Defines the FdSetMisc3.
        /// </summary>
        public const string FdSetMisc3 = "Set_Misc_3";

        /// <summary>
        /// Defines the FdSetMisc4.
        /// </summary>
        public const string FdSetMisc4 = "Set_Misc_4";

        /// <summary>
        /// Defines the FdDirectoryMisc1.
        /// </summary>
        public const string FdDirectoryMisc1 = "Directory_Misc_1";

        /// <summary>
        /// Defines the FdDirectoryMisc2.
        /// </summary>
        public const string FdDirectoryMisc2 = "Directory_Misc_2";

        /// <summary>
        /// Defines the FdDirectoryMisc3.
        /// </summary>
        public const string FdDirectoryMisc3 = "Directory_Misc_3";

        /// <summary>
        /// Defines the FdDirectoryMisc4.
        /// </summary>
        public const string FdDirectoryMisc4 = "Directory_Misc_4";

        /// <summary>
        /// Defines the FdDirectoryMisc5.
        /// </summary>
        public const string FdDirectoryMisc5 = "Directory_Misc_5";

        /// <summary>
        /// Defines the FdInstallDate.
        /// </summary>
        public const string FdInstallDate = "Install_Date";

        /// <summary>
        /// Defines the FdSwitchGUID.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";

        /// <summary>
        /// Defines the FdDirectoryLineGUID.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";

        /// <summary>
        /// Defines the FdIsMultiLineHuntMember.
        /// </summary>
        public const string FdIsMultiLineHuntMember = "IsMultiLineHuntMember";

        /// <summary>
        /// Defines the FdIsMultiLineHuntPrimary.
        /// </summary>
        public const string FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";

        /// <summary>
        /// Defines the FdIsSpeedDialGroup.
        /// </summary>
        public const string FdIsSpeedDialGroup = "IsSpeedDialGroup";

        /// <summary>
        /// Defines the FdOfficial.
        /// </summary>
        public const string FdOfficial = "Official";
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
            // Always "DirectoryOfficial", the same constant the record class uses in its table
            // attributes. It is exposed as an instance method so code holding a SchemaName can get
            // the view name without referring to SchemaDef.
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// The FnGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // With the default false this gives the bare "GUID". With true it gives
            // "DirectoryOfficial.GUID". Both VoIP views also have a GUID column, so any join
            // between them needs the qualified form.
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The prefix is the view's own name, unquoted and never an alias. The qualified
                // form therefore only resolves where the view appears under that name in the FROM
                // clause. Every Fn method in this class builds its result the same way.
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            // The bool is the only input, so there is no null or empty case. The result is always
            // one of exactly two strings.
            return (fieldName);
        }

        /// <summary>
        /// The FnNumber.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnNumber(bool includeTableName = false)
        {
            // "Number" bare, or "DirectoryOfficial.Number" when qualified. The VoIP views name
            // their number column "Directory_Number", so this name does not collide with theirs.
            string fieldName = SchemaDef.FdNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnLastName.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnLastName(bool includeTableName = false)
        {
            // The strings here are the view's column names ("Last_Name"), not the record's
            // property names ("LastName"). SQL text must use these, giving
            // "DirectoryOfficial.Last_Name" when qualified.
            string fieldName = SchemaDef.FdLastName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnFirstName.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnFirstName(bool includeTableName = false)
        {
            // "First_Name", or "DirectoryOfficial.First_Name" with the view prefix.
            string fieldName = SchemaDef.FdFirstName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnMiddleName.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnMiddleName(bool includeTableName = false)
        {
            // "Middle_Name", or "DirectoryOfficial.Middle_Name" with the view prefix.
            string fieldName = SchemaDef.FdMiddleName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnPublishing.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnPublishing(bool includeTableName = false)
        {
            // "Publishing", or "DirectoryOfficial.Publishing". The record reads this column into a
            // non-nullable byte.
            string fieldName = SchemaDef.FdPublishing;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnAltNumber.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnAltNumber(bool includeTableName = false)
        {
            // "Alt_Number", or "DirectoryOfficial.Alt_Number". This is a separate column from
            // "Number" and is mapped to its own string property.
            string fieldName = SchemaDef.FdAltNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnRank.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnRank(bool includeTableName = false)
        {
            // "Rank", or "DirectoryOfficial.Rank" when qualified.
            string fieldName = SchemaDef.FdRank;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOrganization.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOrganization(bool includeTableName = false)
        {
            // "Organization", or "DirectoryOfficial.Organization". The path, abbreviation and
            // description are separate columns with their own helpers below.
            string fieldName = SchemaDef.FdOrganization;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOrganizationPath.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            // "Organization_Path", or "DirectoryOfficial.Organization_Path" when qualified.
            string fieldName = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOrganizationAbbreviation.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOrganizationAbbreviation(bool includeTableName = false)
        {
            // "Organization_Abbreviation", or "DirectoryOfficial.Organization_Abbreviation" when
            // qualified.
            string fieldName = SchemaDef.FdOrganizationAbbreviation;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOrganizationDescription.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOrganizationDescription(bool includeTableName = false)
        {
            // "Organization_Description", or "DirectoryOfficial.Organization_Description" when
            // qualified.
            string fieldName = SchemaDef.FdOrganizationDescription;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnClassOfService.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnClassOfService(bool includeTableName = false)
        {
            // "Class_Of_Service", or "DirectoryOfficial.Class_Of_Service". The record maps it to
            // Guid?, so a null column leaves the property without a value.
            string fieldName = SchemaDef.FdClassOfService;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnClassOfServiceName.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnClassOfServiceName(bool includeTableName = false)
        {
            // "Class_Of_Service_Name", or "DirectoryOfficial.Class_Of_Service_Name". The record
            // also types this column as Guid?, not string.
            string fieldName = SchemaDef.FdClassOfServiceName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnClassOfRestriction.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnClassOfRestriction(bool includeTableName = false)
        {
            // "Class_Of_Restriction", or "DirectoryOfficial.Class_Of_Restriction". The record maps
            // it to Guid?.
            string fieldName = SchemaDef.FdClassOfRestriction;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnClassOfRestrictionName.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnClassOfRestrictionName(bool includeTableName = false)
        {
            // "Class_Of_Restriction_Name", or "DirectoryOfficial.Class_Of_Restriction_Name". The
            // record maps it to Guid?.
            string fieldName = SchemaDef.FdClassOfRestrictionName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnPersonnel.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnPersonnel(bool includeTableName = false)
        {
            // "Personnel", or "DirectoryOfficial.Personnel" when qualified.
            string fieldName = SchemaDef.FdPersonnel;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnJobDescription.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnJobDescription(bool includeTableName = false)
        {
            // "Job_Description", or "DirectoryOfficial.Job_Description" when qualified.
            string fieldName = SchemaDef.FdJobDescription;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnAccountNumber.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnAccountNumber(bool includeTableName = false)
        {
            // "Account_Number", or "DirectoryOfficial.Account_Number". The record keeps it as a
            // string, not a number.
            string fieldName = SchemaDef.FdAccountNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnAccountStatus.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnAccountStatus(bool includeTableName = false)
        {
            // "Account_Status", or "DirectoryOfficial.Account_Status". The record maps it to int?,
            // so null is a possible value.
            string fieldName = SchemaDef.FdAccountStatus;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnBillingStartDate.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            // "Billing_Start_Date", or "DirectoryOfficial.Billing_Start_Date". The record maps it
            // to DateTime?, so a row may have no start date.
            string fieldName = SchemaDef.FdBillingStartDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnBillingEndDate.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            // "Billing_End_Date", or "DirectoryOfficial.Billing_End_Date". This is also DateTime?,
            // so an open-ended row reads back as null.
            string fieldName = SchemaDef.FdBillingEndDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOfficeSymbol.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            // "Office_Symbol", or "DirectoryOfficial.Office_Symbol" when qualified.
            string fieldName = SchemaDef.FdOfficeSymbol;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSiteGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // "SiteGUID", or "DirectoryOfficial.SiteGUID". The site-based VoIP view has a column
            // of the same name, so qualify when joining it. Here the record maps it to a
            // non-nullable Guid.
            string fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSite.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSite(bool includeTableName = false)
        {
            // "Site", or "DirectoryOfficial.Site". This is the text column, kept apart from the
            // "SiteGUID" key.
            string fieldName = SchemaDef.FdSite;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnBuilding.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnBuilding(bool includeTableName = false)
        {
            // "Building", or "DirectoryOfficial.Building". This is the text column; the key is
            // "BuildingGUID".
            string fieldName = SchemaDef.FdBuilding;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnBuildingGUID.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            // "BuildingGUID", or "DirectoryOfficial.BuildingGUID". Unlike SiteGUID, the record
            // maps it to Guid?, so a row may have no building.
            string fieldName = SchemaDef.FdBuildingGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnBuildingDescription.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnBuildingDescription(bool includeTableName = false)
        {
            // "Building_Description", or "DirectoryOfficial.Building_Description" when qualified.
            string fieldName = SchemaDef.FdBuildingDescription;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnFloor.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnFloor(bool includeTableName = false)
        {
            // "Floor", or "DirectoryOfficial.Floor". The record keeps it as a string.
            string fieldName = SchemaDef.FdFloor;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnRoom.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnRoom(bool includeTableName = false)
        {
            // "Room", or "DirectoryOfficial.Room" when qualified.
            string fieldName = SchemaDef.FdRoom;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSetMisc1.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSetMisc1(bool includeTableName = false)
        {
            // "Set_Misc_1", or "DirectoryOfficial.Set_Misc_1". The four Set_Misc helpers differ
            // only in the trailing digit.
            string fieldName = SchemaDef.FdSetMisc1;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSetMisc2.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSetMisc2(bool includeTableName = false)
        {
            // "Set_Misc_2", or "DirectoryOfficial.Set_Misc_2" when qualified.
            string fieldName = SchemaDef.FdSetMisc2;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSetMisc3.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSetMisc3(bool includeTableName = false)
        {
            // "Set_Misc_3", or "DirectoryOfficial.Set_Misc_3" when qualified.
            string fieldName = SchemaDef.FdSetMisc3;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnSetMisc4.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnSetMisc4(bool includeTableName = false)
        {
            // "Set_Misc_4", or "DirectoryOfficial.Set_Misc_4" when qualified.
            string fieldName = SchemaDef.FdSetMisc4;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryMisc1.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            // "Directory_Misc_1", or "DirectoryOfficial.Directory_Misc_1". There are five of
            // these, one more than the Set_Misc series.
            string fieldName = SchemaDef.FdDirectoryMisc1;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryMisc2.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            // "Directory_Misc_2", or "DirectoryOfficial.Directory_Misc_2" when qualified.
            string fieldName = SchemaDef.FdDirectoryMisc2;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryMisc3.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            // "Directory_Misc_3", or "DirectoryOfficial.Directory_Misc_3" when qualified.
            string fieldName = SchemaDef.FdDirectoryMisc3;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryMisc4.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            // "Directory_Misc_4", or "DirectoryOfficial.Directory_Misc_4" when qualified.
            string fieldName = SchemaDef.FdDirectoryMisc4;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnDirectoryMisc5.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            // "Directory_Misc_5", or "DirectoryOfficial.Directory_Misc_5" when qualified.
            string fieldName = SchemaDef.FdDirectoryMisc5;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnInstallDate.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnInstallDate(bool includeTableName = false)
        {
            // "Install_Date", or "DirectoryOfficial.Install_Date". The record maps it to
            // DateTime?.
            string fieldName = SchemaDef.FdInstallDate;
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
            // "SwitchGUID", or "DirectoryOfficial.SwitchGUID". Both VoIP views carry the same
            // column name, so an unqualified reference in a join between them is ambiguous.
            string fieldName = SchemaDef.FdSwitchGUID;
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
            // "DirectoryLineGUID", or "DirectoryOfficial.DirectoryLineGUID". The name is shared
            // with both VoIP views. It is a non-nullable Guid here but Guid? in the per-switch
            // view.
            string fieldName = SchemaDef.FdDirectoryLineGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnIsMultiLineHuntMember.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnIsMultiLineHuntMember(bool includeTableName = false)
        {
            // "IsMultiLineHuntMember", or "DirectoryOfficial.IsMultiLineHuntMember". Despite the
            // Is prefix, the record reads it as a string, not a bool.
            string fieldName = SchemaDef.FdIsMultiLineHuntMember;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnIsMultiLineHuntPrimary.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnIsMultiLineHuntPrimary(bool includeTableName = false)
        {
            // "IsMultiLineHuntPrimary", or "DirectoryOfficial.IsMultiLineHuntPrimary". The record
            // reads it as a string.
            string fieldName = SchemaDef.FdIsMultiLineHuntPrimary;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnIsSpeedDialGroup.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnIsSpeedDialGroup(bool includeTableName = false)
        {
            // "IsSpeedDialGroup", or "DirectoryOfficial.IsSpeedDialGroup". The record reads it as
            // a string.
            string fieldName = SchemaDef.FdIsSpeedDialGroup;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }

        /// <summary>
        /// The FnOfficial.
        /// </summary>
        /// <param name="includeTableName">The includeTableName<see cref="bool"/>.</param>
        /// <returns>The <see cref="string"/>.</returns>
        public string FnOfficial(bool includeTableName = false)
        {
            // "Official", or "DirectoryOfficial.Official". The column shares only part of its name
            // with the view; it is not the view name itself.
            string fieldName = SchemaDef.FdOfficial;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return (fieldName);
        }
    }
}
