using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceProvider
{
  /// <summary>
  /// Returns ServiceProvider's SQL names from SchemaDef. It holds no state, so any instance gives
  /// the same results. Query.GetHelper pairs this type with DTOBasic.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// The SQL name of this structure.
    /// </summary>
    public string TableOrViewName()
    {
      // Bare table name, with no schema prefix or quoting.
      return SchemaDef.TableOrViewName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnGUID(bool includeTableName=false)
    {
      // Every Fn method below follows this pattern: start from the bare column name and add the
      // table only on request.
      string fieldName = SchemaDef.FdGUID;
      // Joined with a single dot and no brackets. True gives "ServiceProvider.GUID" and false
      // gives "GUID". The prefix is always the table name, never an alias a query gives the table.
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnServiceProviderName(bool includeTableName=false)
    {
      // The column name differs from the property name: true gives
      // "ServiceProvider.ServiceProvider_Name".
      string fieldName = SchemaDef.FdServiceProviderName;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingAddressLine1(bool includeTableName=false)
    {
      // True gives "ServiceProvider.Shipping_Address_Line_1"; the digit follows the last
      // underscore.
      string fieldName = SchemaDef.FdShippingAddressLine1;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingAddressLine2(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdShippingAddressLine2;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingCity(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdShippingCity;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingState(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdShippingState;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingCountry(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdShippingCountry;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnShippingPostalCode(bool includeTableName=false)
    {
      // Returns "Shipping_Postal_Code" or "ServiceProvider.Shipping_Postal_Code".
      string fieldName = SchemaDef.FdShippingPostalCode;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingAddressLine1(bool includeTableName=false)
    {
      // Billing columns mirror the shipping ones under a Billing_ prefix, e.g.
      // "Billing_Address_Line_1".
      string fieldName = SchemaDef.FdBillingAddressLine1;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingAddressLine2(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdBillingAddressLine2;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingCity(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdBillingCity;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingState(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdBillingState;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingCountry(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdBillingCountry;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnBillingPostalCode(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdBillingPostalCode;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnContact(bool includeTableName=false)
    {
      // "Contact", like "GUID", "Url" and "Notes", is the same in column and property form.
      string fieldName = SchemaDef.FdContact;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnTelephoneNumber(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdTelephoneNumber;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnFaxNumber(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdFaxNumber;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnEmailAddress(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdEmailAddress;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnUrl(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdUrl;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnNotes(bool includeTableName=false)
    {
      // This is the last helper. A new column needs a constant in SchemaDef, a property in
      // DTOBasic, a check in Compare and a method here, or it is left out of the matching step.
      string fieldName = SchemaDef.FdNotes;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
  }
}
