/*
 * Tests two service provider rows for equality by comparing the key and then each name, address,
 * contact and note field in declaration order.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceProvider
{
  /// <summary>
  /// Contains methods for comparing two DTO objects.
  /// </summary>
  public class Compare
  {
    #region [ Methods ]
    /// <summary>
    /// Returns false at the first difference, so the order affects only speed; null for either
    /// argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      // Text fields use the string equality operator, which is ordinal and case-sensitive; two
      // nulls are equal and null differs from empty text.
      if (first.ServiceProviderName != second.ServiceProviderName) return false;
      if (first.ShippingAddressLine1 != second.ShippingAddressLine1) return false;
      if (first.ShippingAddressLine2 != second.ShippingAddressLine2) return false;
      if (first.ShippingCity != second.ShippingCity) return false;
      if (first.ShippingState != second.ShippingState) return false;
      if (first.ShippingCountry != second.ShippingCountry) return false;
      if (first.ShippingPostalCode != second.ShippingPostalCode) return false;
      if (first.BillingAddressLine1 != second.BillingAddressLine1) return false;
      if (first.BillingAddressLine2 != second.BillingAddressLine2) return false;
      if (first.BillingCity != second.BillingCity) return false;
      if (first.BillingState != second.BillingState) return false;
      if (first.BillingCountry != second.BillingCountry) return false;
      if (first.BillingPostalCode != second.BillingPostalCode) return false;
      if (first.Contact != second.Contact) return false;
      if (first.TelephoneNumber != second.TelephoneNumber) return false;
      if (first.FaxNumber != second.FaxNumber) return false;
      if (first.EmailAddress != second.EmailAddress) return false;
      // Exact comparison means "abc" against "ABC", or text with a trailing space, counts as a
      // mismatch.
      if (first.Url != second.Url) return false;
      if (first.Notes != second.Notes) return false;
      return true;
    }
    #endregion
  }
}
