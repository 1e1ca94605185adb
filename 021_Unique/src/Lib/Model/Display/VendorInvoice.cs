/*
 * Maps one row of the VendorInvoice table to an object through NPoco attributes, and adds a static
 * lookup by invoice date and number. Every mapped property stores its value in a private field and
 * then passes its own name to the inherited MarkColumnModified, so assigning a property is also
 * what reports that column to the base record. The constructor assigns a fresh Guid to the key
 * because the primary key is declared with AutoIncrement=false, so the value must come from this
 * side. Three [Ignore] properties carry the related Vendor, VendorInvoiceStatus and
 * CurrencyExchangeRateMain records beside their key columns, and nothing in this class fills them
 * in.
 */
using System;
using System.Collections.Generic;
using Unique.Lib.NPoco;

	namespace Unique.Lib.Model.Display {
		/// <summary>
		/// With [ExplicitColumns] only members marked [Column] are mapped, so a new property that
		/// belongs in the table needs that attribute or it will be neither read nor written.
		/// </summary>
		[Serializable]
		[TableName("VendorInvoice")]
		[PrimaryKey("GUID", AutoIncrement=false)]
		[ExplicitColumns]
		[DisplayModel]
		public class VendorInvoice : CairsDBRecord<VendorInvoice> {
	

			/*************** Properties ***************/
			private System.Guid _GUID;
			/// <summary>
			/// Backing fields for the [Column] properties; assigning a field directly skips the
			/// MarkColumnModified call that the matching setter makes, so code outside the setters
			/// should go through the properties.
			/// </summary>
			private System.Guid _VendorGUID;
			private string _Invoice_Number;
			/// <summary>
			/// The nullable Guid keys can hold no link at all when null, unlike VendorGUID, which
			/// as a plain Guid value type always holds some value.
			/// </summary>
			private System.Nullable<System.Guid> _VendorInvoiceStatusGUID;
			private System.DateTime _Invoice_Date;
			private System.DateTime _Payment_Due_Date;
			private string _Customer_Number;
			private System.Nullable<System.Guid> _CurrencyExchangeRateMainGUID;
			private decimal _Total_Invoice_Amount;
			/// <summary>
			/// Nullable amount kept beside the non-nullable Total_Invoice_Amount, which reads 0
			/// until set because decimal defaults to zero.
			/// </summary>
			private System.Nullable<decimal> _Foreign_Currency_Total_Invoice_Amount;
			/// <summary>
			/// Fifteen numbered free-text columns; this class gives none of them a fixed meaning
			/// and treats every one the same way.
			/// </summary>
			private string _Miscellaneous_Invoice_Information_1;
			private string _Miscellaneous_Invoice_Information_2;
			private string _Miscellaneous_Invoice_Information_3;
			private string _Miscellaneous_Invoice_Information_4;
			private string _Miscellaneous_Invoice_Information_5;
			private string _Miscellaneous_Invoice_Information_6;
			private string _Miscellaneous_Invoice_Information_7;
			private string _Miscellaneous_Invoice_Information_8;
			private string _Miscellaneous_Invoice_Information_9;
			private string _Miscellaneous_Invoice_Information_10;
			private string _Miscellaneous_Invoice_Information_11;
			private string _Miscellaneous_Invoice_Information_12;
			private string _Miscellaneous_Invoice_Information_13;
			private string _Miscellaneous_Invoice_Information_14;
			private string _Miscellaneous_Invoice_Information_15;
			/// <summary>
			/// Ten numbered flag columns; as plain bools they default to false and have no way to
			/// express a missing value.
			/// </summary>
			private bool _Miscellaneous_Invoice_State_1;
			private bool _Miscellaneous_Invoice_State_2;
			private bool _Miscellaneous_Invoice_State_3;
			private bool _Miscellaneous_Invoice_State_4;
			private bool _Miscellaneous_Invoice_State_5;
			private bool _Miscellaneous_Invoice_State_6;
			private bool _Miscellaneous_Invoice_State_7;
			private bool _Miscellaneous_Invoice_State_8;
			private bool _Miscellaneous_Invoice_State_9;
			private bool _Miscellaneous_Invoice_State_10;
			private string _Invoice_Notes;
			/// <summary>
			/// Five numbered optional dates, nullable so an unset value stays null instead of a
			/// default DateTime.
			/// </summary>
			private System.Nullable<System.DateTime> _Miscellaneous_Invoice_Date_1;
			private System.Nullable<System.DateTime> _Miscellaneous_Invoice_Date_2;
			private System.Nullable<System.DateTime> _Miscellaneous_Invoice_Date_3;
			private System.Nullable<System.DateTime> _Miscellaneous_Invoice_Date_4;
			private System.Nullable<System.DateTime> _Miscellaneous_Invoice_Date_5;

		/*************** Service API ***************/
		public static List<VendorInvoice> FromInvoice(DateTime? invoiceDate, string invoiceNumber) {
            // Builds only a WHERE clause and leaves the rest of the query to the inherited Fetch;
            // @0 and @1 take invoiceDate and invoiceNumber in array order, so reordering the array
            // would compare each column with the wrong value. The match is exact equality, so a
            // stored Invoice_Date with a time part will not match a date-only argument, and a null
            // argument compares as SQL NULL, which equals nothing and matches no row. The result
            // is a list because the filter does not include the vendor, so several rows can match.
            var sql = Sql.Builder.Append("WHERE Invoice_Date = @0 AND Invoice_Number = @1", new object[] { invoiceDate, invoiceNumber });
            return Fetch(sql);
        }

		/*************** Foreign Keys ***************/
			[ForeignKey(SourceColumn = "VendorGUID", TargetTable = "Vendor", TargetColumn = "GUID")]
			[Ignore]
			public Vendor VendorRecord { get; set; }

			/// <summary>
			/// [Ignore] keeps the related-record properties out of column mapping; the ForeignKey
			/// attribute names the source column here and the target table and column, and the
			/// property stays null until other code assigns it.
			/// </summary>
			[ForeignKey(SourceColumn = "VendorInvoiceStatusGUID", TargetTable = "VendorInvoiceStatus", TargetColumn = "GUID")]
			[Ignore]
			public VendorInvoiceStatus VendorInvoiceStatusRecord { get; set; }

			/// <summary>
			/// CurrencyExchangeRateMainGUID is nullable, so this related record may have nothing to
			/// point to; Foreign_Currency_Total_Invoice_Amount is stored as its own column and not
			/// computed from this record here.
			/// </summary>
			[ForeignKey(SourceColumn = "CurrencyExchangeRateMainGUID", TargetTable = "CurrencyExchangeRateMain", TargetColumn = "GUID")]
			[Ignore]
			public CurrencyExchangeRateMain CurrencyExchangeRateMainRecord { get; set; }
			/// <summary>
			/// Sets the key through the property rather than the field, so every new instance
			/// starts with GUID already reported through MarkColumnModified; each construction
			/// yields a different Guid, and any later assignment to GUID replaces it.
			/// </summary>
			public VendorInvoice() {
				GUID = System.Guid.NewGuid();
			}
			/// <summary>
			/// Primary key declared as not generated by the database, so whatever value this
			/// property holds at insert time becomes the row's key.
			/// </summary>
			[Column]
			public System.Guid GUID {
				get {
					return this._GUID;
				}
				set {
					this._GUID = value;
					MarkColumnModified("GUID");
				}
			}

			/// <summary>
			/// Non-nullable link to the owning vendor and the source column named in VendorRecord's
			/// ForeignKey attribute.
			/// </summary>
			[Column]
			public System.Guid VendorGUID {
				get {
					return _VendorGUID;
				}
				set {
					_VendorGUID = value;
					MarkColumnModified("VendorGUID");
				}
			}

			/// <summary>
			/// Matched together with Invoice_Date by FromInvoice when looking invoices up.
			/// </summary>
			[Column]
			public string Invoice_Number {
				get {
					return _Invoice_Number;
				}
				set {
					_Invoice_Number = value;
					MarkColumnModified("Invoice_Number");
				}
			}

			[Column]
			public System.Nullable<System.Guid> VendorInvoiceStatusGUID {
				get {
					return _VendorInvoiceStatusGUID;
				}
				set {
					_VendorInvoiceStatusGUID = value;
					MarkColumnModified("VendorInvoiceStatusGUID");
				}
			}

			/// <summary>
			/// Non-nullable here, while FromInvoice accepts a nullable date for the same column; a
			/// null argument there simply finds nothing.
			/// </summary>
			[Column]
			public System.DateTime Invoice_Date {
				get {
					return _Invoice_Date;
				}
				set {
					_Invoice_Date = value;
					MarkColumnModified("Invoice_Date");
				}
			}

			[Column]
			public System.DateTime Payment_Due_Date {
				get {
					return _Payment_Due_Date;
				}
				set {
					_Payment_Due_Date = value;
					MarkColumnModified("Payment_Due_Date");
				}
			}

			[Column]
			public string Customer_Number {
				get {
					return _Customer_Number;
				}
				set {
					_Customer_Number = value;
					MarkColumnModified("Customer_Number");
				}
			}

			[Column]
			public System.Nullable<System.Guid> CurrencyExchangeRateMainGUID {
				get {
					return _CurrencyExchangeRateMainGUID;
				}
				set {
					_CurrencyExchangeRateMainGUID = value;
					MarkColumnModified("CurrencyExchangeRateMainGUID");
				}
			}

			/// <summary>
			/// Plain decimal, so an instance that never had this set holds 0 rather than an absent
			/// amount.
			/// </summary>
			[Column]
			public decimal Total_Invoice_Amount {
				get {
					return _Total_Invoice_Amount;
				}
				set {
					_Total_Invoice_Amount = value;
					MarkColumnModified("Total_Invoice_Amount");
				}
			}

			[Column]
			public System.Nullable<decimal> Foreign_Currency_Total_Invoice_Amount {
				get {
					return _Foreign_Currency_Total_Invoice_Amount;
				}
				set {
					_Foreign_Currency_Total_Invoice_Amount = value;
					MarkColumnModified("Foreign_Currency_Total_Invoice_Amount");
				}
			}

			/// <summary>
			/// Each numbered setter passes its own literal name; when copying a block to add a
			/// column, the field, the property and the string all have to change together or the
			/// wrong column is reported as modified.
			/// </summary>
			[Column]
			public string Miscellaneous_Invoice_Information_1 {
				get {
					return _Miscellaneous_Invoice_Information_1;
				}
				set {
					_Miscellaneous_Invoice_Information_1 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_1");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_2 {
				get {
					return _Miscellaneous_Invoice_Information_2;
				}
				set {
					_Miscellaneous_Invoice_Information_2 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_2");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_3 {
				get {
					return _Miscellaneous_Invoice_Information_3;
				}
				set {
					_Miscellaneous_Invoice_Information_3 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_3");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_4 {
				get {
					return _Miscellaneous_Invoice_Information_4;
				}
				set {
					_Miscellaneous_Invoice_Information_4 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_4");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_5 {
				get {
					return _Miscellaneous_Invoice_Information_5;
				}
				set {
					_Miscellaneous_Invoice_Information_5 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_5");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_6 {
				get {
					return _Miscellaneous_Invoice_Information_6;
				}
				set {
					_Miscellaneous_Invoice_Information_6 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_6");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_7 {
				get {
					return _Miscellaneous_Invoice_Information_7;
				}
				set {
					_Miscellaneous_Invoice_Information_7 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_7");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_8 {
				get {
					return _Miscellaneous_Invoice_Information_8;
				}
				set {
					_Miscellaneous_Invoice_Information_8 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_8");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_9 {
				get {
					return _Miscellaneous_Invoice_Information_9;
				}
				set {
					_Miscellaneous_Invoice_Information_9 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_9");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_10 {
				get {
					return _Miscellaneous_Invoice_Information_10;
				}
				set {
					_Miscellaneous_Invoice_Information_10 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_10");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_11 {
				get {
					return _Miscellaneous_Invoice_Information_11;
				}
				set {
					_Miscellaneous_Invoice_Information_11 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_11");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_12 {
				get {
					return _Miscellaneous_Invoice_Information_12;
				}
				set {
					_Miscellaneous_Invoice_Information_12 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_12");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_13 {
				get {
					return _Miscellaneous_Invoice_Information_13;
				}
				set {
					_Miscellaneous_Invoice_Information_13 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_13");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_14 {
				get {
					return _Miscellaneous_Invoice_Information_14;
				}
				set {
					_Miscellaneous_Invoice_Information_14 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_14");
				}
			}

			[Column]
			public string Miscellaneous_Invoice_Information_15 {
				get {
					return _Miscellaneous_Invoice_Information_15;
				}
				set {
					_Miscellaneous_Invoice_Information_15 = value;
					MarkColumnModified("Miscellaneous_Invoice_Information_15");
				}
			}

			/// <summary>
			/// The flag setters follow the same pattern, so assigning false to a flag that is
			/// already false still reports the column.
			/// </summary>
			[Column]
			public bool Miscellaneous_Invoice_State_1 {
				get {
					return _Miscellaneous_Invoice_State_1;
				}
				set {
					_Miscellaneous_Invoice_State_1 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_1");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_2 {
				get {
					return _Miscellaneous_Invoice_State_2;
				}
				set {
					_Miscellaneous_Invoice_State_2 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_2");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_3 {
				get {
					return _Miscellaneous_Invoice_State_3;
				}
				set {
					_Miscellaneous_Invoice_State_3 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_3");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_4 {
				get {
					return _Miscellaneous_Invoice_State_4;
				}
				set {
					_Miscellaneous_Invoice_State_4 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_4");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_5 {
				get {
					return _Miscellaneous_Invoice_State_5;
				}
				set {
					_Miscellaneous_Invoice_State_5 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_5");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_6 {
				get {
					return _Miscellaneous_Invoice_State_6;
				}
				set {
					_Miscellaneous_Invoice_State_6 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_6");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_7 {
				get {
					return _Miscellaneous_Invoice_State_7;
				}
				set {
					_Miscellaneous_Invoice_State_7 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_7");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_8 {
				get {
					return _Miscellaneous_Invoice_State_8;
				}
				set {
					_Miscellaneous_Invoice_State_8 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_8");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_9 {
				get {
					return _Miscellaneous_Invoice_State_9;
				}
				set {
					_Miscellaneous_Invoice_State_9 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_9");
				}
			}

			[Column]
			public bool Miscellaneous_Invoice_State_10 {
				get {
					return _Miscellaneous_Invoice_State_10;
				}
				set {
					_Miscellaneous_Invoice_State_10 = value;
					MarkColumnModified("Miscellaneous_Invoice_State_10");
				}
			}

			/// <summary>
			/// Single free-text notes column, separate from the fifteen numbered information
			/// columns.
			/// </summary>
			[Column]
			public string Invoice_Notes {
				get {
					return _Invoice_Notes;
				}
				set {
					_Invoice_Notes = value;
					MarkColumnModified("Invoice_Notes");
				}
			}

			/// <summary>
			/// The date setters store null as given, so clearing a date also reports the column as
			/// modified.
			/// </summary>
			[Column]
			public System.Nullable<System.DateTime> Miscellaneous_Invoice_Date_1 {
				get {
					return _Miscellaneous_Invoice_Date_1;
				}
				set {
					_Miscellaneous_Invoice_Date_1 = value;
					MarkColumnModified("Miscellaneous_Invoice_Date_1");
				}
			}

			[Column]
			public System.Nullable<System.DateTime> Miscellaneous_Invoice_Date_2 {
				get {
					return _Miscellaneous_Invoice_Date_2;
				}
				set {
					_Miscellaneous_Invoice_Date_2 = value;
					MarkColumnModified("Miscellaneous_Invoice_Date_2");
				}
			}

			[Column]
			public System.Nullable<System.DateTime> Miscellaneous_Invoice_Date_3 {
				get {
					return _Miscellaneous_Invoice_Date_3;
				}
				set {
					_Miscellaneous_Invoice_Date_3 = value;
					MarkColumnModified("Miscellaneous_Invoice_Date_3");
				}
			}

			[Column]
			public System.Nullable<System.DateTime> Miscellaneous_Invoice_Date_4 {
				get {
					return _Miscellaneous_Invoice_Date_4;
				}
				set {
					_Miscellaneous_Invoice_Date_4 = value;
					MarkColumnModified("Miscellaneous_Invoice_Date_4");
				}
			}

			/// <summary>
			/// Last mapped column; adding one after it takes a field, a [Column] property and a
			/// matching MarkColumnModified string.
			/// </summary>
			[Column]
			public System.Nullable<System.DateTime> Miscellaneous_Invoice_Date_5 {
				get {
					return _Miscellaneous_Invoice_Date_5;
				}
				set {
					_Miscellaneous_Invoice_Date_5 = value;
					MarkColumnModified("Miscellaneous_Invoice_Date_5");
				}
			}
		}
	}
