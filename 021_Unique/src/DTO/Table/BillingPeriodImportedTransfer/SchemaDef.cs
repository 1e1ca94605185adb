/*
 * Holds the BillingPeriodImportedTransfer table name and its column names as string constants in
 * SchemaDef. SchemaName turns each constant into a field name for query text. Each SchemaName
 * method reads one constant and, when asked, prefixes it with the table name and a dot, so a
 * caller can get either Cost or BillingPeriodImportedTransfer.Cost. SchemaName keeps no state, so
 * any instance gives the same results and its methods may be called in any order.
 */
namespace Unique.DTO.Table.BillingPeriodImportedTransfer
{
    /// <summary>
    /// Holds the literal database names. The identifier on the left is the C# name and the string
    /// on the right is the exact column name, which often differs by underscores. Because these are
    /// const, the compiler copies their values into every calling assembly, so changing one means
    /// rebuilding those callers as well.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Serves as the table name and as the qualifier prefix in every SchemaName method, so
        /// changing it changes every qualified field name at once.
        /// </summary>
        public const string TableOrViewName = @"BillingPeriodImportedTransfer";
        
        /// <summary>
        /// The leading Fd on each constant name is only the C# prefix and is not part of the column
        /// name; this key column is plainly GUID.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdOriginalChargeGUID = "OriginalChargeGUID";
        /// <summary>
        /// The C# name has a lower-case "or" run together, while the column is Item_Number_or_Name;
        /// anything matching by string must use the value, not the identifier.
        /// </summary>
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdCallType = "Call_Type";
        /// <summary>
        /// Cost and Foreign_Currency_Cost are separate columns. Only the name is kept here; nothing
        /// in this class relates or converts their values.
        /// </summary>
        public const string FdCost = "Cost";
        public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";
        public const string FdChargeDateandTime = "Charge_Date_and_Time";
        public const string FdCalledNumber = "Called_Number";
        public const string FdAuthCode = "Auth_Code";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        /// <summary>
        /// The unit appears only in the column name, and no conversion is done anywhere in this
        /// file.
        /// </summary>
        public const string FdDurationInSeconds = "Duration_In_Seconds";
        public const string FdDataUsageInKB = "Data_Usage_In_KB";
        /// <summary>
        /// The ten miscellaneous vendor charge columns differ only by a trailing number from 1 to
        /// 10. There is no column numbered 0.
        /// </summary>
        public const string FdVendorChargeMiscellaneous1 = "Vendor_Charge_Miscellaneous_1";
        public const string FdVendorChargeMiscellaneous2 = "Vendor_Charge_Miscellaneous_2";
        public const string FdVendorChargeMiscellaneous3 = "Vendor_Charge_Miscellaneous_3";
        public const string FdVendorChargeMiscellaneous4 = "Vendor_Charge_Miscellaneous_4";
        public const string FdVendorChargeMiscellaneous5 = "Vendor_Charge_Miscellaneous_5";
        public const string FdVendorChargeMiscellaneous6 = "Vendor_Charge_Miscellaneous_6";
        public const string FdVendorChargeMiscellaneous7 = "Vendor_Charge_Miscellaneous_7";
        public const string FdVendorChargeMiscellaneous8 = "Vendor_Charge_Miscellaneous_8";
        public const string FdVendorChargeMiscellaneous9 = "Vendor_Charge_Miscellaneous_9";
        public const string FdVendorChargeMiscellaneous10 = "Vendor_Charge_Miscellaneous_10";
    }
    
    /// <summary>
    /// Wraps the constants in instance methods, one per column plus TableOrViewName, each without
    /// side effects. It serves callers that need an object instead of constants, or that choose
    /// between bare and qualified names at run time.
    /// </summary>
    public class SchemaName
    {
        // EntryPoint
        public string TableOrViewName()
        { 
            // Returns the same constant as SchemaDef.TableOrViewName and has no option to qualify
            // it.
            return SchemaDef.TableOrViewName;
        }
        
        // Attribute
        public string FnGUID(bool includeTableName = false) {
            string field = SchemaDef.FdGUID;
                        
            // No quoting or bracketing is added around either part, so the qualified result is the
            // plain text Table.Column.
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnBillingRunGUID(bool includeTableName = false) {
            string field = SchemaDef.FdBillingRunGUID;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnOriginalChargeGUID(bool includeTableName = false) {
            string field = SchemaDef.FdOriginalChargeGUID;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnItemNumberorName(bool includeTableName = false) {
            string field = SchemaDef.FdItemNumberorName;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnCallType(bool includeTableName = false) {
            string field = SchemaDef.FdCallType;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        /// <summary>
        /// Worked example: FnCost() returns Cost, while FnCost(true) returns
        /// BillingPeriodImportedTransfer.Cost.
        /// </summary>
        public string FnCost(bool includeTableName = false) {
            string field = SchemaDef.FdCost;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnForeignCurrencyCost(bool includeTableName = false) {
            string field = SchemaDef.FdForeignCurrencyCost;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        /// <summary>
        /// FnChargeDateandTime(true) returns BillingPeriodImportedTransfer.Charge_Date_and_Time and
        /// keeps the column's underscores, whatever the method name looks like.
        /// </summary>
        public string FnChargeDateandTime(bool includeTableName = false) {
            string field = SchemaDef.FdChargeDateandTime;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnCalledNumber(bool includeTableName = false) {
            string field = SchemaDef.FdCalledNumber;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnAuthCode(bool includeTableName = false) {
            string field = SchemaDef.FdAuthCode;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnCountry(bool includeTableName = false) {
            string field = SchemaDef.FdCountry;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnState(bool includeTableName = false) {
            string field = SchemaDef.FdState;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnCity(bool includeTableName = false) {
            string field = SchemaDef.FdCity;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnDurationInSeconds(bool includeTableName = false) {
            string field = SchemaDef.FdDurationInSeconds;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        /// <summary>
        /// Returns Data_Usage_In_KB, or BillingPeriodImportedTransfer.Data_Usage_In_KB when
        /// qualified.
        /// </summary>
        public string FnDataUsageInKB(bool includeTableName = false) {
            string field = SchemaDef.FdDataUsageInKB;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        /// <summary>
        /// The ten vendor charge methods map one to one onto the numbered constants, so
        /// FnVendorChargeMiscellaneous5 reads FdVendorChargeMiscellaneous5, and so on.
        /// </summary>
        public string FnVendorChargeMiscellaneous1(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous1;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous2(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous2;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous3(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous3;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous4(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous4;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous5(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous5;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous6(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous6;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous7(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous7;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous8(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous8;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        public string FnVendorChargeMiscellaneous9(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous9;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
             
        /// <summary>
        /// This is the last column method. A new column needs both a constant in SchemaDef and a
        /// matching method here, because neither is generated from the other.
        /// </summary>
        public string FnVendorChargeMiscellaneous10(bool includeTableName = false) {
            string field = SchemaDef.FdVendorChargeMiscellaneous10;
                        
            if (includeTableName) {
                field = SchemaDef.TableOrViewName + "." + field;
            }
            
            return field;
        }
        
    }
}
