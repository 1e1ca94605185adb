/*
 * Describes the DynamicEnhancedUnbilledVendorRejectedCalls view through three cooperating types.
 * SchemaDef fixes the view name and four column names as constants, and SchemaName returns each
 * name alone or prefixed with the view name. DTOBasic maps one row onto typed properties whose
 * NPoco and reflection column attributes both read those constants, so a single edit in SchemaDef
 * keeps both mappings and the name methods aligned. Query ties CommonQuery to DTOBasic and
 * declares no members.
 */
namespace Unique.DTO.View.DynamicEnhancedUnbilledVendorRejectedCalls
{
	using System;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using NPoco = Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "DynamicEnhancedUnbilledVendorRejectedCalls";

		#endregion // Table Detail

        #region Column Name

		public const String FdDirectoryNumber = "Directory_Number";
		public const String FdInvoiceNumber = "Invoice_Number";
		public const String FdInvoiceDate = "Invoice_Date";
		public const String FdTotalCalls = "Total_Calls";
        #endregion // Column Name
    }

    public class SchemaName
    {

        #region Table Detail

		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		public String FnDirectoryNumber(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdDirectoryNumber;
			// For example, FnDirectoryNumber(true) yields
			// "DynamicEnhancedUnbilledVendorRejectedCalls.Directory_Number" and
			// FnDirectoryNumber() yields "Directory_Number"; the name is joined with one dot and
			// no quoting.
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnInvoiceNumber(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdInvoiceNumber;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnInvoiceDate(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdInvoiceDate;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnTotalCalls(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdTotalCalls;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
        #endregion // Column Name
    }

    /// <summary>
    /// Serializable, and mapped to the view by both table attributes. ExplicitColumns limits NPoco
    /// to the properties that carry its column attribute.
    /// </summary>
    [Serializable]

	[TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.ExplicitColumns]

	public class DTOBasic : IDTOBase
    {

		#region Directory_Number

		[Column(SchemaDef.FdDirectoryNumber)]
		[NPoco.Column(SchemaDef.FdDirectoryNumber)]
		public String DirectoryNumber { get; set; }
		#endregion

		#region Invoice_Number

		[Column(SchemaDef.FdInvoiceNumber)]
		[NPoco.Column(SchemaDef.FdInvoiceNumber)]
		public String InvoiceNumber { get; set; }
		#endregion

		#region Invoice_Date

		/// <summary>
		/// Non-nullable, so it always holds a date, while TotalCalls below is Int32? and can
		/// represent a missing count.
		/// </summary>
		[Column(SchemaDef.FdInvoiceDate)]
		[NPoco.Column(SchemaDef.FdInvoiceDate)]
		public DateTime InvoiceDate { get; set; }
		#endregion

		#region Total_Calls

		[Column(SchemaDef.FdTotalCalls)]
		[NPoco.Column(SchemaDef.FdTotalCalls)]
		public Int32? TotalCalls { get; set; }
		#endregion

        public DTOBasic Copy()
        {
            // Shallow copy. The DateTime and nullable int are copied by value and the strings are
            // immutable, so the clone can be changed freely.
            return (DTOBasic)this.MemberwiseClone();
        }
	}

	/// <summary>
	/// Adds nothing to CommonQuery beyond fixing DTOBasic as the row type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
