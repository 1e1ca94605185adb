/*
 * Gives each column of the BulkImportWorkOrder source a method that returns its name, built from
 * the constants in SchemaDef, and reports the table name through TableOrViewName. Every Fn method
 * works the same way: it starts from its SchemaDef column constant and, when includeTableName is
 * true, prefixes it with SchemaDef.TableOrViewName and a dot. Query.GetHelper creates an
 * InstanceTableQuery typed on DTOBasic and this class. The class holds no fields, so every
 * instance returns identical strings and no call order matters.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BulkImportWorkOrder
{
    /// <summary>
    ///  Field names of the table named BulkImportWorkOrder.
    /// </summary>
    [Serializable()]
    public class SchemaName : IBulkImportRecordBase
    {
        #region Attributes Related to Class or Table

        /// <summary>
        /// Returns the same text that every Fn method places before the dot when includeTableName
        /// is true, so the two stay consistent as long as both read SchemaDef.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        #endregion

        #region Attributes Related to Fields

        /// <summary>
        /// Identifier
        ///</summary>
        public string FnGUID(Boolean includeTableName = false)
        {
            // Starts from the bare column name. With the default false this is the whole result,
            // so FnGUID() gives GUID.
            string str = SchemaDef.FdGUID;
            // The default value false of this optional parameter is placed into each call site by
            // the compiler, so callers that omit it always get the bare name.
            if (includeTableName)
            {
                // Joins the two parts with a plain dot and adds no quoting or brackets, so
                // FnGUID(true) gives BulkImportWorkOrder.GUID. Each call builds a new string.
                str = SchemaDef.TableOrViewName + "." + str;
            }
            // The Fn methods below repeat this exact pattern and differ only in which SchemaDef
            // constant they read.
            return str;
        }

        public string FnImportStatus(Boolean includeTableName = false)
        {
            // FnImportStatus(true) gives BulkImportWorkOrder.Import_Status, and without the flag
            // it gives Import_Status.
            string str = SchemaDef.FdImportStatus;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnImportProcessNotes(Boolean includeTableName = false)
        {
            // FnImportProcessNotes(true) gives BulkImportWorkOrder.Import_Process_Notes.
            string str = SchemaDef.FdImportProcessNotes;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderNumber(Boolean includeTableName = false)
        {
            // FnOrderNumber(true) gives BulkImportWorkOrder.Order_Number, and FnOrderNumber()
            // gives Order_Number.
            string str = SchemaDef.FdOrderNumber;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnGeneralOrderNumber(Boolean includeTableName = false)
        {
            // FnGeneralOrderNumber(true) gives BulkImportWorkOrder.General_Order_Number.
            string str = SchemaDef.FdGeneralOrderNumber;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnSiteGUID(Boolean includeTableName = false)
        {
            // The identifier column keeps its name without underscores: FnSiteGUID(true) gives
            // BulkImportWorkOrder.SiteGUID.
            string str = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnWorkFlowGUID(Boolean includeTableName = false)
        {
            // FnWorkFlowGUID(true) gives BulkImportWorkOrder.WorkFlowGUID.
            string str = SchemaDef.FdWorkFlowGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnDescription(Boolean includeTableName = false)
        {
            // FnDescription(true) gives BulkImportWorkOrder.Description, and FnDescription() gives
            // Description.
            string str = SchemaDef.FdDescription;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOpenDate(Boolean includeTableName = false)
        {
            // FnOpenDate(true) gives BulkImportWorkOrder.Open_Date.
            string str = SchemaDef.FdOpenDate;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnCloseDate(Boolean includeTableName = false)
        {
            // FnCloseDate(true) gives BulkImportWorkOrder.Close_Date.
            string str = SchemaDef.FdCloseDate;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnBuildingGUID(Boolean includeTableName = false)
        {
            // FnBuildingGUID(true) gives BulkImportWorkOrder.BuildingGUID.
            string str = SchemaDef.FdBuildingGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnSwitchGUID(Boolean includeTableName = false)
        {
            // FnSwitchGUID(true) gives BulkImportWorkOrder.SwitchGUID.
            string str = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrganizationGUID(Boolean includeTableName = false)
        {
            // FnOrganizationGUID(true) gives BulkImportWorkOrder.OrganizationGUID.
            string str = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnSubscriberGUID(Boolean includeTableName = false)
        {
            // FnSubscriberGUID(true) gives BulkImportWorkOrder.SubscriberGUID.
            string str = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnCustomerCodeGUID(Boolean includeTableName = false)
        {
            // FnCustomerCodeGUID(true) gives BulkImportWorkOrder.CustomerCodeGUID.
            string str = SchemaDef.FdCustomerCodeGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnAccountGUID(Boolean includeTableName = false)
        {
            // FnAccountGUID(true) gives BulkImportWorkOrder.AccountGUID.
            string str = SchemaDef.FdAccountGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnAlternateOrderNumber(Boolean includeTableName = false)
        {
            // FnAlternateOrderNumber(true) gives BulkImportWorkOrder.Alternate_Order_Number.
            string str = SchemaDef.FdAlternateOrderNumber;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnContactName(Boolean includeTableName = false)
        {
            // FnContactName(true) gives BulkImportWorkOrder.Contact_Name.
            string str = SchemaDef.FdContactName;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnContactPhone(Boolean includeTableName = false)
        {
            // FnContactPhone(true) gives BulkImportWorkOrder.Contact_Phone.
            string str = SchemaDef.FdContactPhone;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnTCOGuid(Boolean includeTableName = false)
        {
            // This method keeps the lowercase uid of its column: FnTCOGuid(true) gives
            // BulkImportWorkOrder.TCOGuid.
            string str = SchemaDef.FdTCOGuid;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnDueDate(Boolean includeTableName = false)
        {
            // FnDueDate(true) gives BulkImportWorkOrder.Due_Date.
            string str = SchemaDef.FdDueDate;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnWorkOrderCategoryGUID(Boolean includeTableName = false)
        {
            // FnWorkOrderCategoryGUID(true) gives BulkImportWorkOrder.WorkOrderCategoryGUID.
            string str = SchemaDef.FdWorkOrderCategoryGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnNoteSubject(Boolean includeTableName = false)
        {
            // FnNoteSubject(true) gives BulkImportWorkOrder.Note_Subject.
            string str = SchemaDef.FdNoteSubject;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnNoteText(Boolean includeTableName = false)
        {
            // FnNoteText(true) gives BulkImportWorkOrder.Note_Text.
            string str = SchemaDef.FdNoteText;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnNoteCategory(Boolean includeTableName = false)
        {
            // FnNoteCategory(true) gives BulkImportWorkOrder.Note_Category.
            string str = SchemaDef.FdNoteCategory;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc1(Boolean includeTableName = false)
        {
            // The thirty OrderTroubleMisc methods differ only in the trailing number:
            // FnOrderTroubleMisc1(true) gives BulkImportWorkOrder.Order_Trouble_Misc_1.
            string str = SchemaDef.FdOrderTroubleMisc1;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc2(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc2() gives Order_Trouble_Misc_2.
            string str = SchemaDef.FdOrderTroubleMisc2;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc3(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc3() gives Order_Trouble_Misc_3.
            string str = SchemaDef.FdOrderTroubleMisc3;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc4(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc4() gives Order_Trouble_Misc_4.
            string str = SchemaDef.FdOrderTroubleMisc4;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc5(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc5(true) gives BulkImportWorkOrder.Order_Trouble_Misc_5.
            string str = SchemaDef.FdOrderTroubleMisc5;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc6(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc6() gives Order_Trouble_Misc_6.
            string str = SchemaDef.FdOrderTroubleMisc6;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc7(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc7() gives Order_Trouble_Misc_7.
            string str = SchemaDef.FdOrderTroubleMisc7;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc8(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc8() gives Order_Trouble_Misc_8.
            string str = SchemaDef.FdOrderTroubleMisc8;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc9(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc9() gives Order_Trouble_Misc_9.
            string str = SchemaDef.FdOrderTroubleMisc9;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc10(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc10(true) gives BulkImportWorkOrder.Order_Trouble_Misc_10.
            string str = SchemaDef.FdOrderTroubleMisc10;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc11(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc11() gives Order_Trouble_Misc_11.
            string str = SchemaDef.FdOrderTroubleMisc11;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc12(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc12() gives Order_Trouble_Misc_12.
            string str = SchemaDef.FdOrderTroubleMisc12;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc13(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc13() gives Order_Trouble_Misc_13.
            string str = SchemaDef.FdOrderTroubleMisc13;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc14(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc14() gives Order_Trouble_Misc_14.
            string str = SchemaDef.FdOrderTroubleMisc14;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc15(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc15(true) gives BulkImportWorkOrder.Order_Trouble_Misc_15.
            string str = SchemaDef.FdOrderTroubleMisc15;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc16(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc16() gives Order_Trouble_Misc_16.
            string str = SchemaDef.FdOrderTroubleMisc16;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc17(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc17() gives Order_Trouble_Misc_17.
            string str = SchemaDef.FdOrderTroubleMisc17;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc18(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc18() gives Order_Trouble_Misc_18.
            string str = SchemaDef.FdOrderTroubleMisc18;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc19(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc19() gives Order_Trouble_Misc_19.
            string str = SchemaDef.FdOrderTroubleMisc19;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc20(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc20(true) gives BulkImportWorkOrder.Order_Trouble_Misc_20.
            string str = SchemaDef.FdOrderTroubleMisc20;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc21(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc21() gives Order_Trouble_Misc_21.
            string str = SchemaDef.FdOrderTroubleMisc21;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc22(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc22() gives Order_Trouble_Misc_22.
            string str = SchemaDef.FdOrderTroubleMisc22;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc23(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc23() gives Order_Trouble_Misc_23.
            string str = SchemaDef.FdOrderTroubleMisc23;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc24(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc24() gives Order_Trouble_Misc_24.
            string str = SchemaDef.FdOrderTroubleMisc24;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc25(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc25(true) gives BulkImportWorkOrder.Order_Trouble_Misc_25.
            string str = SchemaDef.FdOrderTroubleMisc25;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc26(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc26() gives Order_Trouble_Misc_26.
            string str = SchemaDef.FdOrderTroubleMisc26;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc27(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc27() gives Order_Trouble_Misc_27.
            string str = SchemaDef.FdOrderTroubleMisc27;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc28(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc28() gives Order_Trouble_Misc_28.
            string str = SchemaDef.FdOrderTroubleMisc28;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc29(Boolean includeTableName = false)
        {
            // FnOrderTroubleMisc29() gives Order_Trouble_Misc_29.
            string str = SchemaDef.FdOrderTroubleMisc29;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnOrderTroubleMisc30(Boolean includeTableName = false)
        {
            // This is the last of the thirty: FnOrderTroubleMisc30(true) gives
            // BulkImportWorkOrder.Order_Trouble_Misc_30.
            string str = SchemaDef.FdOrderTroubleMisc30;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnBulkImportProjectGUID(Boolean includeTableName = false)
        {
            // FnBulkImportProjectGUID(true) gives BulkImportWorkOrder.BulkImportProjectGUID.
            string str = SchemaDef.FdBulkImportProjectGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnBulkImportFileGUID(Boolean includeTableName = false)
        {
            // FnBulkImportFileGUID(true) gives BulkImportWorkOrder.BulkImportFileGUID.
            string str = SchemaDef.FdBulkImportFileGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        public string FnImportedRecordGUID(Boolean includeTableName = false)
        {
            // FnImportedRecordGUID(true) gives BulkImportWorkOrder.ImportedRecordGUID, and without
            // the flag it gives ImportedRecordGUID.
            string str = SchemaDef.FdImportedRecordGUID;
            if (includeTableName)
            {
                str = SchemaDef.TableOrViewName + "." + str;
            }
            return str;
        }

        #endregion
    }
}
