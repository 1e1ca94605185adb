/*
 * Maps one row of the VendorInvoiceImportFile table, a file record tied to a vendor invoice
 * through VendorInvoiceGUID, and fetches every such row for one invoice. As in VendorInvoice, each
 * setter stores the value and passes the property's name to the inherited MarkColumnModified, and
 * the constructor creates the primary key on this side because AutoIncrement is false. Most
 * columns are nullable, so counts, costs, dates and status can each be absent on a row.
 */
using System;
using System.Collections.Generic;
using Unique.Lib.NPoco;

	namespace Unique.Lib.Model.Display {
		[Serializable]
		[TableName("VendorInvoiceImportFile")]
		[PrimaryKey("GUID", AutoIncrement=false)]
		[ExplicitColumns]
		[DisplayModel]
		public class VendorInvoiceImportFile : CairsDBRecord<VendorInvoiceImportFile> {
	

			/*************** Properties ***************/
			private System.Guid _GUID;
			/// <summary>
			/// Non-nullable link to the owning VendorInvoice and the column that FromVendorInvoice
			/// filters on.
			/// </summary>
			private System.Guid _VendorInvoiceGUID;
			private string _Local_File_Path;
			private string _File_Name;
			private System.Nullable<System.Guid> _VendorMediaImportTemplateGUID;
			private System.Nullable<System.DateTime> _Import_Date;
			/// <summary>
			/// Nullable byte status; this class attaches no meaning to its values.
			/// </summary>
			private System.Nullable<byte> _Status;
			/// <summary>
			/// Three nullable counts stored independently; nothing here checks them against each
			/// other.
			/// </summary>
			private System.Nullable<int> _Record_Upload_Count;
			private System.Nullable<int> _Record_Import_Count;
			private System.Nullable<int> _Import_Fail_Count;
			private System.Nullable<decimal> _Estimated_Total_Cost;
			private System.Nullable<decimal> _Estimated_Foreign_Currency_Total_Cost;
			private bool _Uploaded_Import_File;
			private string _Mutual_Import_Path;

		/*************** Service API ***************/
		public static List<VendorInvoiceImportFile> FromVendorInvoice(Guid vendorInvoiceGuid) {
            // Only the WHERE clause is built here and the inherited Fetch supplies the rest; @0 is
            // bound to vendorInvoiceGuid, and the result is a list because one invoice can have
            // several import-file rows.
            var sql = Sql.Builder.Append("WHERE VendorInvoiceGUID = @0 ", new object[] { vendorInvoiceGuid });
            return Fetch(sql);
        }

		/*************** Foreign Keys ***************/
			[ForeignKey(SourceColumn = "VendorInvoiceGUID", TargetTable = "VendorInvoice", TargetColumn = "GUID")]
			[Ignore]
			public VendorInvoice VendorInvoiceRecord { get; set; }

			/// <summary>
			/// TargetTable names the table Vendor_Media_Import_Templates, which differs from the
			/// VendorMediaImportTemplate type of the property, so the attribute follows the table
			/// name, not the class name.
			/// </summary>
			[ForeignKey(SourceColumn = "VendorMediaImportTemplateGUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "GUID")]
			[Ignore]
			public VendorMediaImportTemplate VendorMediaImportTemplateRecord { get; set; }
			/// <summary>
			/// Same key creation as VendorInvoice: the GUID setter runs, so the key column is
			/// reported as modified from the start.
			/// </summary>
			public VendorInvoiceImportFile() {
				GUID = System.Guid.NewGuid();
			}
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

			[Column]
			public System.Guid VendorInvoiceGUID {
				get {
					return _VendorInvoiceGUID;
				}
				set {
					_VendorInvoiceGUID = value;
					MarkColumnModified("VendorInvoiceGUID");
				}
			}

			[Column]
			public string Local_File_Path {
				get {
					return _Local_File_Path;
				}
				set {
					_Local_File_Path = value;
					MarkColumnModified("Local_File_Path");
				}
			}

			[Column]
			public string File_Name {
				get {
					return _File_Name;
				}
				set {
					_File_Name = value;
					MarkColumnModified("File_Name");
				}
			}

			[Column]
			public System.Nullable<System.Guid> VendorMediaImportTemplateGUID {
				get {
					return _VendorMediaImportTemplateGUID;
				}
				set {
					_VendorMediaImportTemplateGUID = value;
					MarkColumnModified("VendorMediaImportTemplateGUID");
				}
			}

			[Column]
			public System.Nullable<System.DateTime> Import_Date {
				get {
					return _Import_Date;
				}
				set {
					_Import_Date = value;
					MarkColumnModified("Import_Date");
				}
			}

			[Column]
			public System.Nullable<byte> Status {
				get {
					return _Status;
				}
				set {
					_Status = value;
					MarkColumnModified("Status");
				}
			}

			[Column]
			public System.Nullable<int> Record_Upload_Count {
				get {
					return _Record_Upload_Count;
				}
				set {
					_Record_Upload_Count = value;
					MarkColumnModified("Record_Upload_Count");
				}
			}

			[Column]
			public System.Nullable<int> Record_Import_Count {
				get {
					return _Record_Import_Count;
				}
				set {
					_Record_Import_Count = value;
					MarkColumnModified("Record_Import_Count");
				}
			}

			[Column]
			public System.Nullable<int> Import_Fail_Count {
				get {
					return _Import_Fail_Count;
				}
				set {
					_Import_Fail_Count = value;
					MarkColumnModified("Import_Fail_Count");
				}
			}

			[Column]
			public System.Nullable<decimal> Estimated_Total_Cost {
				get {
					return _Estimated_Total_Cost;
				}
				set {
					_Estimated_Total_Cost = value;
					MarkColumnModified("Estimated_Total_Cost");
				}
			}

			[Column]
			public System.Nullable<decimal> Estimated_Foreign_Currency_Total_Cost {
				get {
					return _Estimated_Foreign_Currency_Total_Cost;
				}
				set {
					_Estimated_Foreign_Currency_Total_Cost = value;
					MarkColumnModified("Estimated_Foreign_Currency_Total_Cost");
				}
			}

			/// <summary>
			/// Non-nullable flag, false by default, stored apart from the Local_File_Path and
			/// Mutual_Import_Path columns.
			/// </summary>
			[Column]
			public bool Uploaded_Import_File {
				get {
					return _Uploaded_Import_File;
				}
				set {
					_Uploaded_Import_File = value;
					MarkColumnModified("Uploaded_Import_File");
				}
			}

			[Column]
			public string Mutual_Import_Path {
				get {
					return _Mutual_Import_Path;
				}
				set {
					_Mutual_Import_Path = value;
					MarkColumnModified("Mutual_Import_Path");
				}
			}
		}
	}
