/*
 * Describes the BillingValidation view, which joins invoice, customer code and subscriber keys
 * with an invoice number, a total amount and a validation flag and date. SchemaDef holds the names
 * as constants. SchemaName returns them with an optional view prefix for building SQL text.
 * DTOBasic maps a row onto typed properties through NPoco and reflection attributes, and Query
 * binds DTOBasic to CommonQuery. Each column string appears in SchemaDef, in SchemaName and in two
 * attributes, so renaming one column means editing all four.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingValidation
{
	/// <summary>
	/// Constants here suit compile-time uses such as attribute arguments, where the SchemaName
	/// methods cannot be called.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingValidation";

		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";

		public const string FdCustomerCodeGUID = "CustomerCodeGUID";

		public const string FdSubscriberGUID = "SubscriberGUID";

		public const string FdCustomerCode = "Customer_Code";

		public const string FdInvoiceNumber = "Invoice_Number";

		public const string FdTotalAmount = "Total_Amount";

		public const string FdValidated = "Validated";

		public const string FdValidatedDate = "Validated_Date";

		public const string FdSubscriberName = "Subscriber_Name";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingValidation";
		}

		public string FnVendorInvoiceGUID(bool includeTableName = false)
		{
			string repl = "VendorInvoiceGUID";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string repl = "CustomerCodeGUID";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string repl = "SubscriberGUID";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnCustomerCode(bool includeTableName = false)
		{
			string repl = "Customer_Code";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnInvoiceNumber(bool includeTableName = false)
		{
			string repl = "Invoice_Number";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnTotalAmount(bool includeTableName = false)
		{
			string repl = "Total_Amount";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		/// <summary>
		/// Returns "Validated", or "BillingValidation.Validated" when includeTableName is true.
		/// Every Fn method in this class follows the same two-way rule.
		/// </summary>
		public string FnValidated(bool includeTableName = false)
		{
			string repl = "Validated";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnValidatedDate(bool includeTableName = false)
		{
			string repl = "Validated_Date";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

		public string FnSubscriberName(bool includeTableName = false)
		{
			string repl = "Subscriber_Name";
			if(includeTableName)
				repl = "BillingValidation." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillingValidation")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillingValidation")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		/// <summary>
		/// All three keys in this view are nullable Guid, so no row is guaranteed to carry an
		/// invoice, customer code or subscriber key. Callers must check HasValue on each.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"VendorInvoiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"CustomerCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"CustomerCodeGUID")]
		public Guid? CustomerCodeGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"SubscriberGUID")]
		public Guid? SubscriberGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Customer_Code")]
		[Unique.Utilities.DTO.Reflection.Column(@"Customer_Code")]
		public string CustomerCode
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Invoice_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Invoice_Number")]
		public string InvoiceNumber
		{
			get;
			set;
		}


		/// <summary>
		/// decimal?, so a null amount stays distinct from a zero amount.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Total_Amount")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Amount")]
		public decimal? TotalAmount
		{
			get;
			set;
		}


		/// <summary>
		/// A plain bool, unlike the nullable ValidatedDate, so the flag always has a value even
		/// when a row has no date.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Validated")]
		[Unique.Utilities.DTO.Reflection.Column(@"Validated")]
		public bool Validated
		{
			get;
			set;
		}


		/// <summary>
		/// Nullable, so a row can hold a Validated flag with no date. Callers must check HasValue
		/// before reading Value.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Validated_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Validated_Date")]
		public DateTime? ValidatedDate
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Subscriber_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Subscriber_Name")]
		public string SubscriberName
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow MemberwiseClone. Every property is a value type or an immutable string,
		/// so the copy can be changed without affecting the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillingValidation.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
