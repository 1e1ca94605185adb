/*
 * Turns the BillingAccount column constants from SchemaDef into name strings for building queries,
 * with one instance method per column plus TableOrViewName. Each Fn method starts from the bare
 * constant. Only when includeTableName is true does it replace that with the table name, a dot and
 * the constant. The class has no fields, so every call depends only on its argument and one
 * instance can serve any number of queries. No quoting or alias is applied, so a query that
 * aliases the table must build its own prefix.
 */
namespace Unique.DTO.Table.BillingAccount
{
// Schema Definition Class
// - Use to identify columns at compile time so that
//   we can refactor easily...

public class SchemaName
{
    /// <summary>
    /// Returns the SchemaDef constant rather than a literal of its own, so the table name is kept
    /// in SchemaDef alone.
    /// </summary>
    public string TableOrViewName( )
    {
        return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// False returns the bare column name, true prefixes the table.
    /// </summary>
    public string FnGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdGUID;

        if ( includeTableName )
        {
            // r is replaced, not appended to, so FnGUID(true) gives "BillingAccount.GUID" with the
            // column name appearing once. The prefix reads SchemaDef.TableOrViewName directly
            // rather than calling TableOrViewName().
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID;
        }

        return r;
    }

    public string FnAccountNumber( bool includeTableName = false )
    {
        string r = SchemaDef.FdAccountNumber;

        if ( includeTableName )
        {
            // FnAccountNumber() gives "Account_Number", and FnAccountNumber(true) gives
            // "BillingAccount.Account_Number".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAccountNumber;
        }

        return r;
    }

    public string FnAllowCallCharges( bool includeTableName = false )
    {
        string r = SchemaDef.FdAllowCallCharges;

        if ( includeTableName )
        {
            // The three Allow methods share one shape, and only the middle word changes. This one
            // gives "BillingAccount.Allow_Call_Charges" when qualified.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAllowCallCharges;
        }

        return r;
    }

    public string FnAllowRecurringCharges( bool includeTableName = false )
    {
        string r = SchemaDef.FdAllowRecurringCharges;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAllowRecurringCharges;
        }

        return r;
    }

    public string FnAllowOneTimeCharges( bool includeTableName = false )
    {
        string r = SchemaDef.FdAllowOneTimeCharges;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAllowOneTimeCharges;
        }

        return r;
    }

    public string FnFiscalYearGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdFiscalYearGUID;

        if ( includeTableName )
        {
            // Columns ending in GUID have no underscore before it. This returns "FiscalYearGUID",
            // or "BillingAccount.FiscalYearGUID" when qualified.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdFiscalYearGUID;
        }

        return r;
    }

    public string FnAccountType( bool includeTableName = false )
    {
        string r = SchemaDef.FdAccountType;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAccountType;
        }

        return r;
    }

    public string FnMissionFunded( bool includeTableName = false )
    {
        string r = SchemaDef.FdMissionFunded;

        if ( includeTableName )
        {
            // Qualified form is "BillingAccount.Mission_Funded".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdMissionFunded;
        }

        return r;
    }

    public string FnCurrencyExchangeRateTypeGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdCurrencyExchangeRateTypeGUID;

        if ( includeTableName )
        {
            // This follows the same GUID naming as FiscalYearGUID, with no underscores at all:
            // "CurrencyExchangeRateTypeGUID".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdCurrencyExchangeRateTypeGUID;
        }

        return r;
    }

    public string FnMailDeliveryPreference( bool includeTableName = false )
    {
        string r = SchemaDef.FdMailDeliveryPreference;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdMailDeliveryPreference;
        }

        return r;
    }

    public string FnEMailDeliveryPreference( bool includeTableName = false )
    {
        string r = SchemaDef.FdEMailDeliveryPreference;

        if ( includeTableName )
        {
            // The string is returned exactly as written, "EMail_Delivery_Preference", with capital
            // E and M.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdEMailDeliveryPreference;
        }

        return r;
    }

    public string FnAcctMisc01( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc01;

        if ( includeTableName )
        {
            // FnAcctMisc01(true) gives "BillingAccount.Acct_Misc_01". The method suffix keeps the
            // same two digits as the column suffix.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc01;
        }

        return r;
    }

    public string FnAcctMisc02( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc02;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc02;
        }

        return r;
    }

    public string FnAcctMisc03( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc03;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc03;
        }

        return r;
    }

    public string FnAcctMisc04( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc04;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc04;
        }

        return r;
    }

    public string FnAcctMisc05( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc05;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc05;
        }

        return r;
    }

    public string FnAcctMisc06( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc06;

        if ( includeTableName )
        {
            // FnAcctMisc06() gives "Acct_Misc_06", with the leading zero kept.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc06;
        }

        return r;
    }

    public string FnAcctMisc07( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc07;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc07;
        }

        return r;
    }

    public string FnAcctMisc08( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc08;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc08;
        }

        return r;
    }

    public string FnAcctMisc09( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc09;

        if ( includeTableName )
        {
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc09;
        }

        return r;
    }

    public string FnAcctMisc10( bool includeTableName = false )
    {
        string r = SchemaDef.FdAcctMisc10;

        if ( includeTableName )
        {
            // This is the last of the ten miscellaneous methods. FnAcctMisc10() gives
            // "Acct_Misc_10".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdAcctMisc10;
        }

        return r;
    }

    public string FnExcludeFromFinancialSummary( bool includeTableName = false )
    {
        string r = SchemaDef.FdExcludeFromFinancialSummary;

        if ( includeTableName )
        {
            // Qualified form is "BillingAccount.Exclude_From_Financial_Summary".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdExcludeFromFinancialSummary;
        }

        return r;
    }

    public string FnCreatedDate( bool includeTableName = false )
    {
        string r = SchemaDef.FdCreatedDate;

        if ( includeTableName )
        {
            // Only the name is returned. This class knows nothing of the column's type or value.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdCreatedDate;
        }

        return r;
    }

    public string FnBillingAddressGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdBillingAddressGUID;

        if ( includeTableName )
        {
            // BillingAddressGUID is another GUID-suffixed column with no underscore. Qualified, it
            // is "BillingAccount.BillingAddressGUID".
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingAddressGUID;
        }

        return r;
    }

    public string FnCategoryGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdCategoryGUID;

        if ( includeTableName )
        {
            // Adding a column needs a new SchemaDef constant and a new method in this same
            // pattern. No method here builds names from a list.
            r = SchemaDef.TableOrViewName + "." + SchemaDef.FdCategoryGUID;
        }

        return r;
    }

}//SchemaName

}//namespace
