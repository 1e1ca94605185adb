/*
 * Turns each PreventiveMaintenanceOrderTemplate column constant from SchemaDef into a name for use
 * in query text. Each column method follows the same steps: it takes the bare constant and, only
 * when includeTableName is true, puts the table/view name and a dot in front of it to give a
 * qualified name. The class keeps no fields, so one instance gives the same result for any call in
 * any order. Adding a column needs a SchemaDef constant and a method here that reads it.
 */
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.PreventiveMaintenanceOrderTemplate
{
    /// <summary>
    /// Builds the column names of the PreventiveMaintenanceOrderTemplate table/view, optionally prefixed with the table/view name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the unqualified table/view name, which is the same constant the column methods
        /// below use as their prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With the default argument it returns "GUID", and with true it returns
        /// "PreventiveMaintenanceOrderTemplate.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            // The prefix is joined with a plain dot and no identifier quoting, so the result is
            // exactly the table constant, a dot and the column constant.
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// For example, calling this with true returns
        /// "PreventiveMaintenanceOrderTemplate.PreventiveMaintenanceJobMainGUID".
        /// </summary>
        public string FnPreventiveMaintenanceJobMainGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdPreventiveMaintenanceJobMainGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "SiteGUID", or "PreventiveMaintenanceOrderTemplate.SiteGUID" when it is asked
        /// for the qualified form.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdSiteGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "WorkFlowGUID" in bare form, with the usual table prefix when includeTableName
        /// is true.
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdWorkFlowGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "WorkOrderCategoryGUID", which is qualified only when includeTableName is true.
        /// </summary>
        public string FnWorkOrderCategoryGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdWorkOrderCategoryGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "BuildingGUID", for example "PreventiveMaintenanceOrderTemplate.BuildingGUID"
        /// when includeTableName is true.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdBuildingGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "SwitchGUID" in bare form or with the table prefix.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdSwitchGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "OrganizationGUID", qualified only when includeTableName is true.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrganizationGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "SubscriberGUID" in bare form or with the table prefix.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdSubscriberGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "AccountGUID", for example "PreventiveMaintenanceOrderTemplate.AccountGUID" with
        /// true.
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdAccountGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "TCOGuid" with the same casing as the SchemaDef constant, so a qualified name
        /// built from it also keeps the lower-case "uid".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string result = SchemaDef.FdTCOGuid;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// The method name has no underscores, but it returns the physical "Days_to_Due_Date", or
        /// "PreventiveMaintenanceOrderTemplate.Days_to_Due_Date" when qualified.
        /// </summary>
        public string FnDaystoDueDate(bool includeTableName = false)
        {
            string result = SchemaDef.FdDaystoDueDate;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns the physical "Contact_Name" and not the C# spelling "ContactName".
        /// </summary>
        public string FnContactName(bool includeTableName = false)
        {
            string result = SchemaDef.FdContactName;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Contact_Phone", with the table prefix when includeTableName is true.
        /// </summary>
        public string FnContactPhone(bool includeTableName = false)
        {
            string result = SchemaDef.FdContactPhone;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_1". The thirty numbered misc methods differ only in the
        /// constant each one reads, so the method number and the column suffix always match.
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc1;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_2", or the qualified form when includeTableName is true.
        /// </summary>
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc2;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_3".
        /// </summary>
        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc3;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_4".
        /// </summary>
        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc4;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_5", for example
        /// "PreventiveMaintenanceOrderTemplate.Order_Trouble_Misc_5" with true.
        /// </summary>
        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc5;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_6".
        /// </summary>
        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc6;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_7".
        /// </summary>
        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc7;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_8".
        /// </summary>
        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc8;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_9".
        /// </summary>
        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc9;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_10". From here the suffix has two digits, so the name is not
        /// zero-padded as "Misc_01" to "Misc_09" would be.
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc10;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_11".
        /// </summary>
        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc11;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_12".
        /// </summary>
        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc12;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_13".
        /// </summary>
        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc13;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_14".
        /// </summary>
        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc14;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_15", or the qualified form when includeTableName is true.
        /// </summary>
        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc15;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_16".
        /// </summary>
        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc16;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_17".
        /// </summary>
        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc17;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_18".
        /// </summary>
        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc18;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_19".
        /// </summary>
        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc19;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_20", for example
        /// "PreventiveMaintenanceOrderTemplate.Order_Trouble_Misc_20" with true.
        /// </summary>
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc20;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_21".
        /// </summary>
        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc21;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_22".
        /// </summary>
        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc22;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_23".
        /// </summary>
        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc23;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_24".
        /// </summary>
        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc24;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_25".
        /// </summary>
        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc25;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_26".
        /// </summary>
        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc26;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_27".
        /// </summary>
        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc27;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_28".
        /// </summary>
        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc28;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_29".
        /// </summary>
        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc29;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        /// <summary>
        /// Returns "Order_Trouble_Misc_30", the last member of the series, or
        /// "PreventiveMaintenanceOrderTemplate.Order_Trouble_Misc_30" when qualified.
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderTroubleMisc30;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }
	}
}
