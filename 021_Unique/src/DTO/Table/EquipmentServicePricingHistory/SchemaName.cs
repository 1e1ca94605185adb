/*
 * Builds Equipment_Service_Pricing_History column names for query text, each optionally qualified
 * with the table name and a dot. All twelve Fn methods follow one pattern: read the SchemaDef
 * constant and, only when includeTableName is true, prepend the full table name. Because there is
 * no quoting or aliasing, a query that gives the table an alias must build the qualified name
 * itself. TableOrViewName returns the bare table name without any prefix.
 */
namespace Unique.DTO.Table.EquipmentServicePricingHistory
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID(true) gives "Equipment_Service_Pricing_History.GUID". Without the prefix, GUID is
        /// ambiguous in a join with any of the other tables here.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnBillableCostGUID(true) gives "Equipment_Service_Pricing_History.BillableCostGUID".
        /// Unlike most columns in this table, this one has no underscores.
        /// </summary>
        public string FnBillableCostGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdBillableCostGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnOneTimeCost() gives "One_Time_Cost". The property name OneTimeCost would not match the
        /// column in SQL.
        /// </summary>
        public string FnOneTimeCost(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdOneTimeCost;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnRecurringCost(true) gives "Equipment_Service_Pricing_History.Recurring_Cost".
        /// </summary>
        public string FnRecurringCost(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdRecurringCost;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Cost_Start_Date is the column behind the record's IDateRange start, and it is required
        /// in the record.
        /// </summary>
        public string FnCostStartDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdCostStartDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Cost_End_Date is the column behind the IDateRange end. It is nullable in the record, so
        /// conditions on it may need to allow for nulls.
        /// </summary>
        public string FnCostEndDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdCostEndDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnEquipmentServiceContractID(true) gives
        /// "Equipment_Service_Pricing_History.Equipment_Service_Contract_ID".
        /// </summary>
        public string FnEquipmentServiceContractID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdEquipmentServiceContractID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnPricingHistoryMisc1(true) gives
        /// "Equipment_Service_Pricing_History.Pricing_History_Misc_1". The other four misc methods
        /// differ only in the final digit.
        /// </summary>
        public string FnPricingHistoryMisc1(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdPricingHistoryMisc1;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Returns "Pricing_History_Misc_2" unless the table prefix is requested.
        /// </summary>
        public string FnPricingHistoryMisc2(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdPricingHistoryMisc2;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Returns "Pricing_History_Misc_3" unless the table prefix is requested.
        /// </summary>
        public string FnPricingHistoryMisc3(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdPricingHistoryMisc3;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Returns "Pricing_History_Misc_4" unless the table prefix is requested.
        /// </summary>
        public string FnPricingHistoryMisc4(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdPricingHistoryMisc4;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Returns "Pricing_History_Misc_5" unless the table prefix is requested; the record holds
        /// it as a string that may be null.
        /// </summary>
        public string FnPricingHistoryMisc5(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.FdPricingHistoryMisc5;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.EquipmentServicePricingHistory.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
    }
}
