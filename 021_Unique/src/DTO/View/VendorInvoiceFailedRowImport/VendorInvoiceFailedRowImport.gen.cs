/*
 * Describes the VendorInvoiceFailedRowImport view. Each of its rows carries a vendor invoice GUID,
 * a file name, a row number and a failure message. SchemaDef gives the column names as constants.
 * SchemaName returns the same names from methods that can add the view name as a prefix. DTOBasic
 * holds one row, mapped through its column attributes. Query adds nothing of its own and only
 * fixes CommonQuery's row type to DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using COF_DTOBase = Unique.CoreBase.DTO.IDTOBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceFailedRowImport
{
    public class SchemaDef
    {
		public const string TableOrViewName = @"VendorInvoiceFailedRowImport";
		public const string FdVendorInvoiceGUID = @"VendorInvoiceGUID";
		public const string FdFileName = @"File_Name";
		public const string FdRowNumber = @"Row_Number";
		public const string FdFailureInformationMessage = @"Failure_Information_Message";

    }

    /// <summary>
    /// Holds no state, so any instance gives the same results. Each method returns the bare column
    /// name, or with includeTableName true it adds the view name and a dot, with no brackets or
    /// quotes; FnRowNumber(true), for example, returns VendorInvoiceFailedRowImport.Row_Number.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return @"VendorInvoiceFailedRowImport";
        }

		public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            string pf = @"VendorInvoiceGUID";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFailedRowImport" + @"." + pf;
            }
            return pf;
        }

		public string FnFileName(bool includeTableName = false)
        {
            string pf = @"File_Name";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFailedRowImport" + @"." + pf;
            }
            return pf;
        }

		public string FnRowNumber(bool includeTableName = false)
        {
            string pf = @"Row_Number";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFailedRowImport" + @"." + pf;
            }
            return pf;
        }

		public string FnFailureInformationMessage(bool includeTableName = false)
        {
            string pf = @"Failure_Information_Message";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFailedRowImport" + @"." + pf;
            }
            return pf;
        }

    }

    /// <summary>
    /// Each column name is written four times: in the SchemaDef constant, in the SchemaName method
    /// and in both attributes on the property. A rename must change all four together.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceFailedRowImport")]
    [TableName("VendorInvoiceFailedRowImport")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		public System.Guid VendorInvoiceGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("File_Name")]
		[Unique.Lib.NPoco.Column("File_Name")]
		public string FileName {get;set;}
		/// <summary>
		/// RowNumber and VendorInvoiceGUID are non-nullable, so a new instance starts with 0 and
		/// Guid.Empty until they are set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Row_Number")]
		[Unique.Lib.NPoco.Column("Row_Number")]
		public int RowNumber {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Failure_Information_Message")]
		[Unique.Lib.NPoco.Column("Failure_Information_Message")]
		public string FailureInformationMessage {get;set;}

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so editing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
        

    }

}
