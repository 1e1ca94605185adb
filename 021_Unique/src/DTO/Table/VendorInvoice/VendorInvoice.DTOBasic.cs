/*
 * Maps one row of the VendorInvoice table to a plain object and offers a property-by-property
 * equality check for it. DTOBasic carries two parallel sets of attributes naming the table, key
 * and columns: one set from the project's own attribute types and one aliased as NPoco. Each
 * property is named once in each set. Copy produces an independent duplicate, and Compare.IsMatch
 * reports whether two instances agree in every property. A Copy therefore passes IsMatch against
 * its source until either object is changed.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.VendorInvoice
{
    /// <summary>
    /// Under NPoco's ExplicitColumns, only properties marked with NPoco.Column are mapped, so a new
    /// property needs that attribute as well as the project's Column attribute. The table name and
    /// the GUID key are likewise given once per attribute set and must change together.
    /// Serializable is valid because every property is a primitive, string, Guid, DateTime, decimal
    /// or a nullable of these.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoice")]
	[NPoco.TableName("VendorInvoice")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
    public  class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Primary key in both attribute sets; as a non-nullable Guid it is Guid.Empty on a new
		/// instance until a value is assigned.
		/// </summary>
		[PrimaryKey]
		[Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; } 

		/// <summary>
		/// Non-nullable, so if unassigned it holds Guid.Empty rather than null.
		/// </summary>
		[Column("VendorGUID")]
        [NPoco.Column("VendorGUID")]
        public Guid VendorGUID { get; set; } 

		/// <summary>
		/// Strings may be null; the attributes state no length or required rule.
		/// </summary>
		[Column("Invoice_Number")]
        [NPoco.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; } 

		/// <summary>
		/// Nullable, unlike VendorGUID, so null is a value distinct from every Guid and IsMatch
		/// treats two nulls as equal.
		/// </summary>
		[Column("VendorInvoiceStatusGUID")]
        [NPoco.Column("VendorInvoiceStatusGUID")]
        public Guid? VendorInvoiceStatusGUID { get; set; } 

		/// <summary>
		/// Both this date and the payment due date are non-nullable and default to
		/// DateTime.MinValue; no rule in this class ties the due date to the invoice date.
		/// </summary>
		[Column("Invoice_Date")]
        [NPoco.Column("Invoice_Date")]
        public DateTime InvoiceDate { get; set; }

		[Column("Payment_Due_Date")]
        [NPoco.Column("Payment_Due_Date")]
        public DateTime PaymentDueDate { get; set; }

		[Column("Customer_Number")]
        [NPoco.Column("Customer_Number")]
        public string CustomerNumber { get; set; } 

		/// <summary>
		/// Nullable, like the foreign-currency amount below; this class does not require the two to
		/// be set or cleared together.
		/// </summary>
		[Column("CurrencyExchangeRateMainGUID")]
        [NPoco.Column("CurrencyExchangeRateMainGUID")]
        public Guid? CurrencyExchangeRateMainGUID { get; set; } 

		/// <summary>
		/// decimal keeps base-10 digits exactly, so 0.10 + 0.20 gives exactly 0.30, unlike double.
		/// </summary>
		[Column("Total_Invoice_Amount")]
        [NPoco.Column("Total_Invoice_Amount")]
        public decimal TotalInvoiceAmount { get; set; }

		/// <summary>
		/// Nullable, so an absent foreign amount is null rather than 0, and IsMatch counts null
		/// versus 0 as a difference.
		/// </summary>
		[Column("Foreign_Currency_Total_Invoice_Amount")]
        [NPoco.Column("Foreign_Currency_Total_Invoice_Amount")]
        public decimal? ForeignCurrencyTotalInvoiceAmount { get; set; } 

		/// <summary>
		/// Fifteen free-form text slots numbered 1 to 15; this class does not fix their meaning.
		/// </summary>
		[Column("Miscellaneous_Invoice_Information_1")]
        [NPoco.Column("Miscellaneous_Invoice_Information_1")]
        public string MiscellaneousInvoiceInformation1 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_2")]
        [NPoco.Column("Miscellaneous_Invoice_Information_2")]
        public string MiscellaneousInvoiceInformation2 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_3")]
        [NPoco.Column("Miscellaneous_Invoice_Information_3")]
        public string MiscellaneousInvoiceInformation3 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_4")]
        [NPoco.Column("Miscellaneous_Invoice_Information_4")]
        public string MiscellaneousInvoiceInformation4 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_5")]
        [NPoco.Column("Miscellaneous_Invoice_Information_5")]
        public string MiscellaneousInvoiceInformation5 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_6")]
        [NPoco.Column("Miscellaneous_Invoice_Information_6")]
        public string MiscellaneousInvoiceInformation6 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_7")]
        [NPoco.Column("Miscellaneous_Invoice_Information_7")]
        public string MiscellaneousInvoiceInformation7 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_8")]
        [NPoco.Column("Miscellaneous_Invoice_Information_8")]
        public string MiscellaneousInvoiceInformation8 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_9")]
        [NPoco.Column("Miscellaneous_Invoice_Information_9")]
        public string MiscellaneousInvoiceInformation9 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_10")]
        [NPoco.Column("Miscellaneous_Invoice_Information_10")]
        public string MiscellaneousInvoiceInformation10 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_11")]
        [NPoco.Column("Miscellaneous_Invoice_Information_11")]
        public string MiscellaneousInvoiceInformation11 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_12")]
        [NPoco.Column("Miscellaneous_Invoice_Information_12")]
        public string MiscellaneousInvoiceInformation12 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_13")]
        [NPoco.Column("Miscellaneous_Invoice_Information_13")]
        public string MiscellaneousInvoiceInformation13 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_14")]
        [NPoco.Column("Miscellaneous_Invoice_Information_14")]
        public string MiscellaneousInvoiceInformation14 { get; set; } 

		[Column("Miscellaneous_Invoice_Information_15")]
        [NPoco.Column("Miscellaneous_Invoice_Information_15")]
        public string MiscellaneousInvoiceInformation15 { get; set; } 

		/// <summary>
		/// Ten flags numbered 1 to 10; they are non-nullable, so a new instance starts with every
		/// one of them false.
		/// </summary>
		[Column("Miscellaneous_Invoice_State_1")]
        [NPoco.Column("Miscellaneous_Invoice_State_1")]
        public bool MiscellaneousInvoiceState1 { get; set; }

		[Column("Miscellaneous_Invoice_State_2")]
        [NPoco.Column("Miscellaneous_Invoice_State_2")]
        public bool MiscellaneousInvoiceState2 { get; set; }

		[Column("Miscellaneous_Invoice_State_3")]
        [NPoco.Column("Miscellaneous_Invoice_State_3")]
        public bool MiscellaneousInvoiceState3 { get; set; }

		[Column("Miscellaneous_Invoice_State_4")]
        [NPoco.Column("Miscellaneous_Invoice_State_4")]
        public bool MiscellaneousInvoiceState4 { get; set; }

		[Column("Miscellaneous_Invoice_State_5")]
        [NPoco.Column("Miscellaneous_Invoice_State_5")]
        public bool MiscellaneousInvoiceState5 { get; set; }

		[Column("Miscellaneous_Invoice_State_6")]
        [NPoco.Column("Miscellaneous_Invoice_State_6")]
        public bool MiscellaneousInvoiceState6 { get; set; }

		[Column("Miscellaneous_Invoice_State_7")]
        [NPoco.Column("Miscellaneous_Invoice_State_7")]
        public bool MiscellaneousInvoiceState7 { get; set; }

		[Column("Miscellaneous_Invoice_State_8")]
        [NPoco.Column("Miscellaneous_Invoice_State_8")]
        public bool MiscellaneousInvoiceState8 { get; set; }

		[Column("Miscellaneous_Invoice_State_9")]
        [NPoco.Column("Miscellaneous_Invoice_State_9")]
        public bool MiscellaneousInvoiceState9 { get; set; }

		[Column("Miscellaneous_Invoice_State_10")]
        [NPoco.Column("Miscellaneous_Invoice_State_10")]
        public bool MiscellaneousInvoiceState10 { get; set; }

		/// <summary>
		/// Free text, nullable like the other strings.
		/// </summary>
		[Column("Invoice_Notes")]
        [NPoco.Column("Invoice_Notes")]
        public string InvoiceNotes { get; set; } 

		/// <summary>
		/// Five optional dates numbered 1 to 5. Unlike InvoiceDate and PaymentDueDate they are
		/// nullable, so an unset one is null rather than DateTime.MinValue.
		/// </summary>
		[Column("Miscellaneous_Invoice_Date_1")]
        [NPoco.Column("Miscellaneous_Invoice_Date_1")]
        public DateTime? MiscellaneousInvoiceDate1 { get; set; } 

		[Column("Miscellaneous_Invoice_Date_2")]
        [NPoco.Column("Miscellaneous_Invoice_Date_2")]
        public DateTime? MiscellaneousInvoiceDate2 { get; set; } 

		[Column("Miscellaneous_Invoice_Date_3")]
        [NPoco.Column("Miscellaneous_Invoice_Date_3")]
        public DateTime? MiscellaneousInvoiceDate3 { get; set; } 

		[Column("Miscellaneous_Invoice_Date_4")]
        [NPoco.Column("Miscellaneous_Invoice_Date_4")]
        public DateTime? MiscellaneousInvoiceDate4 { get; set; } 

		[Column("Miscellaneous_Invoice_Date_5")]
        [NPoco.Column("Miscellaneous_Invoice_Date_5")]
        public DateTime? MiscellaneousInvoiceDate5 { get; set; } 


        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every property is a value type or an immutable
        /// string. Assigning any property on the copy therefore never alters the source. The cast
        /// is needed because MemberwiseClone returns object.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}

namespace Unique.DTO.Table.VendorInvoice
{
    /// <summary>
    /// Stateless helper with only a static method, so it needs no instance.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares all 41 properties in declaration order and returns false at the first one that
        /// differs, true only when none do. Both arguments must be non-null: a null one throws
        /// NullReferenceException at the first property read. Passing the same object twice returns
        /// true.
        /// </summary>
        public static bool IsMatch(DTOBasic first,DTOBasic second)
        {
			// The key is checked first, so a different GUID ends the comparison at once.
			if (first.GUID!= second.GUID)
            {
                return false;
            }
			if (first.VendorGUID!= second.VendorGUID)
            {
                return false;
            }
			// For strings, != compares contents ordinally and case-sensitively: INV-1 and inv-1
			// differ, while two nulls are equal.
			if (first.InvoiceNumber!= second.InvoiceNumber)
            {
                return false;
            }
			// Lifted operator on Guid?: two nulls compare equal, and null against any Guid value
			// counts as a difference.
			if (first.VendorInvoiceStatusGUID!= second.VendorInvoiceStatusGUID)
            {
                return false;
            }
			// DateTime != compares ticks only and ignores Kind, so the same clock time marked Utc
			// and marked Local counts as equal.
			if (first.InvoiceDate!= second.InvoiceDate)
            {
                return false;
            }
			if (first.PaymentDueDate!= second.PaymentDueDate)
            {
                return false;
            }
			if (first.CustomerNumber!= second.CustomerNumber)
            {
                return false;
            }
			if (first.CurrencyExchangeRateMainGUID!= second.CurrencyExchangeRateMainGUID)
            {
                return false;
            }
			// decimal equality is by numeric value, not scale: 10.0m and 10.00m are equal here.
			if (first.TotalInvoiceAmount!= second.TotalInvoiceAmount)
            {
                return false;
            }
			// Same lifted rule as the Guid? fields: null against 0 makes the method return false.
			if (first.ForeignCurrencyTotalInvoiceAmount!= second.ForeignCurrencyTotalInvoiceAmount)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation1!= second.MiscellaneousInvoiceInformation1)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation2!= second.MiscellaneousInvoiceInformation2)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation3!= second.MiscellaneousInvoiceInformation3)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation4!= second.MiscellaneousInvoiceInformation4)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation5!= second.MiscellaneousInvoiceInformation5)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation6!= second.MiscellaneousInvoiceInformation6)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation7!= second.MiscellaneousInvoiceInformation7)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation8!= second.MiscellaneousInvoiceInformation8)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation9!= second.MiscellaneousInvoiceInformation9)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation10!= second.MiscellaneousInvoiceInformation10)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation11!= second.MiscellaneousInvoiceInformation11)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation12!= second.MiscellaneousInvoiceInformation12)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation13!= second.MiscellaneousInvoiceInformation13)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation14!= second.MiscellaneousInvoiceInformation14)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceInformation15!= second.MiscellaneousInvoiceInformation15)
            {
                return false;
            }
			// Flags compare directly; a single flipped flag is enough to make the objects differ.
			if (first.MiscellaneousInvoiceState1!= second.MiscellaneousInvoiceState1)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState2!= second.MiscellaneousInvoiceState2)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState3!= second.MiscellaneousInvoiceState3)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState4!= second.MiscellaneousInvoiceState4)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState5!= second.MiscellaneousInvoiceState5)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState6!= second.MiscellaneousInvoiceState6)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState7!= second.MiscellaneousInvoiceState7)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState8!= second.MiscellaneousInvoiceState8)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState9!= second.MiscellaneousInvoiceState9)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceState10!= second.MiscellaneousInvoiceState10)
            {
                return false;
            }
			// Uses the same case-sensitive rule as the other text fields, so an edit that only
			// adds a trailing space still counts as a difference.
			if (first.InvoiceNotes!= second.InvoiceNotes)
            {
                return false;
            }
			// Nullable dates: null equals null, null differs from any date, and two set dates
			// compare by ticks as InvoiceDate does.
			if (first.MiscellaneousInvoiceDate1!= second.MiscellaneousInvoiceDate1)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceDate2!= second.MiscellaneousInvoiceDate2)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceDate3!= second.MiscellaneousInvoiceDate3)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceDate4!= second.MiscellaneousInvoiceDate4)
            {
                return false;
            }
			if (first.MiscellaneousInvoiceDate5!= second.MiscellaneousInvoiceDate5)
            {
                return false;
            }
            // Reached only after all 41 checks have passed.
            return true;
        }
    }
}
