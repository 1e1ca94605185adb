/*
 * Decides whether two manufacturer records hold the same value in every mapped column, primary key
 * included, by testing each property in turn and returning false at the first one that differs.
 */
namespace Unique.DTO.Table.Manufacturer
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since a null one throws on the first property read.
        /// Strings compare by exact value and case, so "Acme" and "ACME" differ, and a null field
        /// differs from an empty one.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The key is compared too, so two rows with equal content but different GUIDs never
            // match.
            if (first.GUID != second.GUID) return false;
            if (first.ManufacturerName != second.ManufacturerName) return false;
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
            if (first.Url != second.Url) return false;
            if (first.Notes != second.Notes) return false;

            return true;
        }

    }
}
