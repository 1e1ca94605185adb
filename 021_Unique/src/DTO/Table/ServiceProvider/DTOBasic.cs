/*
 * Maps one row of the ServiceProvider table, keyed by GUID, to a serializable object. It holds the
 * provider's name, separate shipping and billing address blocks, contact details and notes. Every
 * field besides the key is a string that may be null. NPoco reads and writes only properties
 * carrying its Column attribute, and a parallel set of project reflection attributes names the
 * same table and columns.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ServiceProvider
{
  /// <summary>
  /// TableName, PrimaryKey and the project's TableOrView attribute all name the same table as
  /// SchemaDef; changing one alone leaves the mappings disagreeing.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ServiceProvider")]
  [TableName("ServiceProvider")]
  [PrimaryKey("GUID")]
  [ExplicitColumns]
  [Serializable]
  public class DTOBasic
  : IDTOBase
  , GUIDField
  {
    #region [ Properties ]
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Column("GUID")]
    public System.Guid GUID { get; set; }
    /// <summary>
    /// The column is ServiceProvider_Name while the property drops the underscore; SQL must use the
    /// column name, which is the form SchemaName returns.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceProvider_Name")]
    [Column("ServiceProvider_Name")]
    public System.String ServiceProviderName { get; set; }
    /// <summary>
    /// Shipping fields map to Shipping_* columns and billing fields to Billing_* columns; no code
    /// here copies one block into the other.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_Address_Line_1")]
    [Column("Shipping_Address_Line_1")]
    public System.String ShippingAddressLine1 { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_Address_Line_2")]
    [Column("Shipping_Address_Line_2")]
    public System.String ShippingAddressLine2 { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_City")]
    [Column("Shipping_City")]
    public System.String ShippingCity { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_State")]
    [Column("Shipping_State")]
    public System.String ShippingState { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_Country")]
    [Column("Shipping_Country")]
    public System.String ShippingCountry { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shipping_Postal_Code")]
    [Column("Shipping_Postal_Code")]
    public System.String ShippingPostalCode { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Address_Line_1")]
    [Column("Billing_Address_Line_1")]
    public System.String BillingAddressLine1 { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Address_Line_2")]
    [Column("Billing_Address_Line_2")]
    public System.String BillingAddressLine2 { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_City")]
    [Column("Billing_City")]
    public System.String BillingCity { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_State")]
    [Column("Billing_State")]
    public System.String BillingState { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Country")]
    [Column("Billing_Country")]
    public System.String BillingCountry { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Postal_Code")]
    [Column("Billing_Postal_Code")]
    public System.String BillingPostalCode { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact")]
    [Column("Contact")]
    public System.String Contact { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Telephone_Number")]
    [Column("Telephone_Number")]
    public System.String TelephoneNumber { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fax_Number")]
    [Column("Fax_Number")]
    public System.String FaxNumber { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Email_Address")]
    [Column("Email_Address")]
    public System.String EmailAddress { get; set; }
    /// <summary>
    /// The contact strings have no format checks here; any text, including empty, is stored as
    /// given.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Url")]
    [Column("Url")]
    public System.String Url { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Notes")]
    [Column("Notes")]
    public System.String Notes { get; set; }
    #endregion
    #region [ Methods ]
    /// <summary>
    /// Creates a new copy of this instance.
    /// </summary>
    public DTOBasic Copy()
    {
      // Shallow copy; all fields are a Guid or immutable strings, so editing the copy's properties
      // leaves this instance unchanged.
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
}
