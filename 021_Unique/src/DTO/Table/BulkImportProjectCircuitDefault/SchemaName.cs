namespace Unique.DTO.Table.BulkImportProjectCircuitDefault
{
    /// <summary>
    /// This class used to convert the class names to string which is ued to dynamic query
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns the table/view name that the object was generated from.
        /// </summary>
        public string TableOrViewName()
        {
            // This literal must be kept equal to SchemaDef.TableOrViewName by hand. The Fn methods
            // prefix with that constant, so changing only one makes this name and the qualified
            // field names disagree.
            return "BulkImportProjectCircuitDefault";
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // Every Fn method below follows this pattern. It returns the bare column name from
            // SchemaDef by default and qualifies it only when includeTableName is true. No method
            // reads instance state.
            var r = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The parts are joined with a plain dot and no brackets. FnGUID(true) returns
                // "BulkImportProjectCircuitDefault.GUID", and FnGUID() returns "GUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdBulkImportProjectGUID;
            if (includeTableName)
            {
                // FnBulkImportProjectGUID(true) gives
                // "BulkImportProjectCircuitDefault.BulkImportProjectGUID"; false gives
                // "BulkImportProjectGUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitTypeGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitTypeGUID;
            if (includeTableName)
            {
                // FnCircuitTypeGUID(true) gives "BulkImportProjectCircuitDefault.CircuitTypeGUID";
                // false gives "CircuitTypeGUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                // FnSiteGUID(true) gives "BulkImportProjectCircuitDefault.SiteGUID"; false gives
                // "SiteGUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                // FnOrganizationGUID(true) gives
                // "BulkImportProjectCircuitDefault.OrganizationGUID"; false gives
                // "OrganizationGUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var r = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
            {
                // FnSubscriberGUID(true) gives "BulkImportProjectCircuitDefault.SubscriberGUID";
                // false gives "SubscriberGUID".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            var r = SchemaDef.FdTCOGuid;
            if (includeTableName)
            {
                // The column keeps its mixed casing "TCOGuid". FnTCOGuid(true) gives
                // "BulkImportProjectCircuitDefault.TCOGuid".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitDescription(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitDescription;
            if (includeTableName)
            {
                // The returned name has underscores that the method name lacks.
                // FnCircuitDescription(true) gives
                // "BulkImportProjectCircuitDefault.Circuit_Description"; false gives
                // "Circuit_Description".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnDefaultNeededPaths(bool includeTableName = false)
        {
            var r = SchemaDef.FdDefaultNeededPaths;
            if (includeTableName)
            {
                // FnDefaultNeededPaths(true) gives
                // "BulkImportProjectCircuitDefault.Default_Needed_Paths"; false gives
                // "Default_Needed_Paths".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            var r = SchemaDef.FdTroubleRestorationPriority;
            if (includeTableName)
            {
                // FnTroubleRestorationPriority(true) gives
                // "BulkImportProjectCircuitDefault.Trouble_Restoration_Priority"; false gives
                // "Trouble_Restoration_Priority".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnBandwidth(bool includeTableName = false)
        {
            var r = SchemaDef.FdBandwidth;
            if (includeTableName)
            {
                // FnBandwidth(true) gives "BulkImportProjectCircuitDefault.Bandwidth"; false gives
                // "Bandwidth".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnOfficial(bool includeTableName = false)
        {
            var r = SchemaDef.FdOfficial;
            if (includeTableName)
            {
                // FnOfficial(true) gives "BulkImportProjectCircuitDefault.Official"; false gives
                // "Official".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc1(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc1;
            if (includeTableName)
            {
                // FnCircuitMisc1(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_1";
                // false gives "Circuit_Misc_1".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc2(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc2;
            if (includeTableName)
            {
                // FnCircuitMisc2(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_2";
                // false gives "Circuit_Misc_2".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc3(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc3;
            if (includeTableName)
            {
                // FnCircuitMisc3(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_3";
                // false gives "Circuit_Misc_3".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc4(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc4;
            if (includeTableName)
            {
                // FnCircuitMisc4(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_4";
                // false gives "Circuit_Misc_4".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc5(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc5;
            if (includeTableName)
            {
                // FnCircuitMisc5(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_5";
                // false gives "Circuit_Misc_5".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc6(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc6;
            if (includeTableName)
            {
                // FnCircuitMisc6(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_6";
                // false gives "Circuit_Misc_6".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc7(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc7;
            if (includeTableName)
            {
                // FnCircuitMisc7(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_7";
                // false gives "Circuit_Misc_7".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc8(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc8;
            if (includeTableName)
            {
                // FnCircuitMisc8(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_8";
                // false gives "Circuit_Misc_8".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc9(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc9;
            if (includeTableName)
            {
                // FnCircuitMisc9(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_9";
                // false gives "Circuit_Misc_9".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc10(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc10;
            if (includeTableName)
            {
                // FnCircuitMisc10(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_10";
                // false gives "Circuit_Misc_10".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc11(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc11;
            if (includeTableName)
            {
                // FnCircuitMisc11(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_11";
                // false gives "Circuit_Misc_11".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc12(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc12;
            if (includeTableName)
            {
                // FnCircuitMisc12(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_12";
                // false gives "Circuit_Misc_12".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc13(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc13;
            if (includeTableName)
            {
                // FnCircuitMisc13(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_13";
                // false gives "Circuit_Misc_13".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc14(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc14;
            if (includeTableName)
            {
                // FnCircuitMisc14(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_14";
                // false gives "Circuit_Misc_14".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc15(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc15;
            if (includeTableName)
            {
                // FnCircuitMisc15(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_15";
                // false gives "Circuit_Misc_15".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc16(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc16;
            if (includeTableName)
            {
                // FnCircuitMisc16(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_16";
                // false gives "Circuit_Misc_16".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc17(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc17;
            if (includeTableName)
            {
                // FnCircuitMisc17(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_17";
                // false gives "Circuit_Misc_17".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc18(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc18;
            if (includeTableName)
            {
                // FnCircuitMisc18(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_18";
                // false gives "Circuit_Misc_18".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc19(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc19;
            if (includeTableName)
            {
                // FnCircuitMisc19(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_19";
                // false gives "Circuit_Misc_19".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc20(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc20;
            if (includeTableName)
            {
                // FnCircuitMisc20(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_20";
                // false gives "Circuit_Misc_20".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc21(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc21;
            if (includeTableName)
            {
                // FnCircuitMisc21(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_21";
                // false gives "Circuit_Misc_21".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc22(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc22;
            if (includeTableName)
            {
                // FnCircuitMisc22(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_22";
                // false gives "Circuit_Misc_22".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc23(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc23;
            if (includeTableName)
            {
                // FnCircuitMisc23(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_23";
                // false gives "Circuit_Misc_23".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc24(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc24;
            if (includeTableName)
            {
                // FnCircuitMisc24(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_24";
                // false gives "Circuit_Misc_24".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc25(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc25;
            if (includeTableName)
            {
                // FnCircuitMisc25(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_25";
                // false gives "Circuit_Misc_25".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc26(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc26;
            if (includeTableName)
            {
                // FnCircuitMisc26(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_26";
                // false gives "Circuit_Misc_26".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc27(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc27;
            if (includeTableName)
            {
                // FnCircuitMisc27(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_27";
                // false gives "Circuit_Misc_27".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc28(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc28;
            if (includeTableName)
            {
                // FnCircuitMisc28(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_28";
                // false gives "Circuit_Misc_28".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc29(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc29;
            if (includeTableName)
            {
                // FnCircuitMisc29(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_29";
                // false gives "Circuit_Misc_29".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc30(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc30;
            if (includeTableName)
            {
                // FnCircuitMisc30(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_30";
                // false gives "Circuit_Misc_30".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc31(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc31;
            if (includeTableName)
            {
                // FnCircuitMisc31(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_31";
                // false gives "Circuit_Misc_31".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc32(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc32;
            if (includeTableName)
            {
                // FnCircuitMisc32(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_32";
                // false gives "Circuit_Misc_32".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc33(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc33;
            if (includeTableName)
            {
                // FnCircuitMisc33(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_33";
                // false gives "Circuit_Misc_33".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc34(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc34;
            if (includeTableName)
            {
                // FnCircuitMisc34(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_34";
                // false gives "Circuit_Misc_34".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc35(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc35;
            if (includeTableName)
            {
                // FnCircuitMisc35(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_35";
                // false gives "Circuit_Misc_35".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc36(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc36;
            if (includeTableName)
            {
                // FnCircuitMisc36(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_36";
                // false gives "Circuit_Misc_36".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc37(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc37;
            if (includeTableName)
            {
                // FnCircuitMisc37(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_37";
                // false gives "Circuit_Misc_37".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc38(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc38;
            if (includeTableName)
            {
                // FnCircuitMisc38(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_38";
                // false gives "Circuit_Misc_38".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc39(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc39;
            if (includeTableName)
            {
                // FnCircuitMisc39(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_39";
                // false gives "Circuit_Misc_39".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnCircuitMisc40(bool includeTableName = false)
        {
            var r = SchemaDef.FdCircuitMisc40;
            if (includeTableName)
            {
                // FnCircuitMisc40(true) gives "BulkImportProjectCircuitDefault.Circuit_Misc_40";
                // false gives "Circuit_Misc_40".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }

        /// <summary>
        /// Returns the field name that the property was generated from.
        /// Setting true to includeTableName, includes table name: [TableName].[FieldName], else [FieldName].
        /// [F]ield[N]ame
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            var r = SchemaDef.FdNotes;
            if (includeTableName)
            {
                // FnNotes(true) gives "BulkImportProjectCircuitDefault.Notes"; false gives
                // "Notes".
                r = SchemaDef.TableOrViewName + "." + r;
            }

            return r;
        }
    }
}
