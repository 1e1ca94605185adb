using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceProvider
{
  /// <summary>
  /// Table and column names for ServiceProvider. Each value must equal the Column attribute on the
  /// matching DTOBasic property, because queries built from these strings run against the same
  /// columns. Column names use underscores and property names do not, so "Shipping_Postal_Code"
  /// maps to ShippingPostalCode, and a property name cannot stand in for a column name. Changing a
  /// value here without changing the database column breaks every query that uses it.
  /// </summary>
  public class SchemaDef
  {
    #region [ Constants ]
    /// <summary>
    /// Constant text for table name.
    /// </summary>
    public const string TableOrViewName = "ServiceProvider";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdGUID = "GUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdServiceProviderName = "ServiceProvider_Name";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingAddressLine1 = "Shipping_Address_Line_1";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingAddressLine2 = "Shipping_Address_Line_2";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingCity = "Shipping_City";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingState = "Shipping_State";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingCountry = "Shipping_Country";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdShippingPostalCode = "Shipping_Postal_Code";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingAddressLine1 = "Billing_Address_Line_1";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingAddressLine2 = "Billing_Address_Line_2";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingCity = "Billing_City";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingState = "Billing_State";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingCountry = "Billing_Country";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdBillingPostalCode = "Billing_Postal_Code";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdContact = "Contact";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdTelephoneNumber = "Telephone_Number";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdFaxNumber = "Fax_Number";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdEmailAddress = "Email_Address";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdUrl = "Url";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdNotes = "Notes";
    #endregion
  }
}
